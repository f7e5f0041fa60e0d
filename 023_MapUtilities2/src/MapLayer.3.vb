' Turns rows of a DataTable into SharpMap feature rows whose geometry is drawn around each row's
' X/Y point with NetTopologySuite polygons. The circle builder draws ring sectors that sweep from
' Z1 to Z2, with Scale Z units mapped to one full 360-degree turn; each further turn into negative
' values is drawn on the next ring outward. The triangle builder places a thin pointer at one Z
' value, and CycleRadius puts it on the matching ring. Both public builders replace the shared
' FeatureDataTable field, copy the source columns and values, and skip rows with nulls. Failures
' are shown in a message box instead of being thrown.
Option Compare Text

Imports System.Data.OleDb
Imports NetTopologySuite.Geometries
Imports NetTopologySuite.IO
Imports SharpMap
Imports SharpMap.Data


Partial Public Class MapLayer


    ''' <summary>
    ''' dr is the radial step between rings, dr * rw is each sector's ring width, and Scale is the
    ''' number of Z units in one full turn.
    ''' </summary>
    Public Sub CreateCircleFeatureDataTable(DataTable As DataTable, Filter As String, XColumn As String, YColumn As String, Z1Column As String, Z2Column As String, Optional dr As Double = 10, Optional rw As Double = 1, Optional Scale As Double = 40)

        Try

            If IsNothing(DataTable) Then Exit Sub
            ' Replaces whatever FeatureDataTable the layer held before, so only rows built by this
            ' call remain.
            FeatureDataTable = New FeatureDataTable(DataTable)
            For Each DC As DataColumn In DataTable.Columns
                Dim DC1 As DataColumn = New DataColumn(DC.ColumnName, DC.DataType)
                FeatureDataTable.Columns.Add(DC1)
            Next
            ' These checks only warn; a missing column later throws when a row is read, the Catch
            ' below reports it, and no further rows are processed.
            If XColumn = "" OrElse Not DataTable.Columns.Contains(XColumn) Then MsgBox("Error in X column coordinate definitions for datatable: " & DataTable.TableName)
            If YColumn = "" OrElse Not DataTable.Columns.Contains(YColumn) Then MsgBox("Error in Y1 column coordinate definitions for datatable: " & DataTable.TableName)
            If Z1Column = "" OrElse Not DataTable.Columns.Contains(Z1Column) Then MsgBox("Error in Z1 column coordinate definitions for datatable: " & DataTable.TableName)
            If Z2Column = "" OrElse Not DataTable.Columns.Contains(Z2Column) Then MsgBox("Error in Z2 column coordinate definitions for datatable: " & DataTable.TableName)

            For Each DR0 As DataRow In DataTable.Select(Filter)
                Dim Dr1 As FeatureDataRow = FeatureDataTable.NewRow
                ' Copies values by position, which relies on the columns having just been added in
                ' the source table's order.
                Dr1.ItemArray = DR0.ItemArray
                ' Uses And rather than AndAlso, so all four null checks run; a row with any null
                ' value is skipped and never added.
                If Not IsDBNull(DR0(XColumn)) And Not IsDBNull(DR0(YColumn)) And Not IsDBNull(DR0(Z1Column)) And Not IsDBNull(DR0(Z2Column)) Then

                    Dim X As Double = DR0(XColumn)
                    Dim Y As Double = DR0(YColumn)
                    Dim Z1 As Double = DR0(Z1Column)
                    Dim Z2 As Double = DR0(Z2Column)

                    ' Zm keeps the original end value so the loop can resume towards it after Z2
                    ' is clamped.
                    Dim Zm As Double = Z2
                    Dim I As Integer = 0
                    Dim Plgn() As Polygon = Nothing

                    Dim d1, a1, a2 As Double

                    ' Splits the Z1..Z2 span into chunks of at most Scale. With Scale 40, Z1 30
                    ' and Z2 -60, the chunks are 30 to -10, then -10 to -50, then -50 to -60, and
                    ' each chunk is split again where it crosses 0 or -Scale.
                    Do
                        ' Exit Sub leaves the whole method, so this row and every row after it are
                        ' left out when Z1 is below Z2.
                        If Z1 < Z2 Then Exit Sub
                        If Math.Abs(Z1 - Z2) > Scale Then
                            Z2 = Z1 - Scale
                        End If

                        ' A chunk of near-zero length adds no sector, so a row with Z1 equal to Z2
                        ' gets no geometry and is not added.
                        If Math.Abs(Z1 - Z2) < 0.02 Then
                        ElseIf Z1 > 0 And Z2 < 0 Then
                            ' The chunk crosses zero: the positive part is drawn on the inner ring
                            ' at radius dr, and the negative part is drawn one ring out at 2 * dr.
                            a1 = Z1
                            a2 = 0
                            d1 = dr
                            ' Z is converted to degrees; with Scale 40, Z 10 gives 90 degrees and
                            ' Z -5 gives -45 degrees.
                            Dim a1d As Double = a1 * 360 / Scale
                            Dim a2d As Double = a2 * 360 / Scale
                            ReDim Preserve Plgn(I)
                            Plgn(I) = Cycle(New Coordinate(X, Y), a1d, a2d, d1, dr * rw)
                            I += 1
                            a1 = 0
                            a2 = Z2
                            d1 = 2 * dr
                            a1d = a1 * 360 / Scale
                            a2d = a2 * 360 / Scale
                            ReDim Preserve Plgn(I)
                            Plgn(I) = Cycle(New Coordinate(X, Y), a1d, a2d, d1, dr * rw)
                            I += 1

                        ElseIf Z1 < 0 And Z2 > -1 * Scale Then
                            ' The whole chunk lies within the first negative turn, so it uses the
                            ' 2 * dr ring.
                            a1 = Z1
                            a2 = Z2
                            d1 = 2 * dr
                            Dim a1d As Double = a1 * 360 / Scale
                            Dim a2d As Double = a2 * 360 / Scale
                            ReDim Preserve Plgn(I)
                            Plgn(I) = Cycle(New Coordinate(X, Y), a1d, a2d, d1, dr * rw)
                            I += 1

                        ElseIf Z1 > -1 * Scale And Z2 < -1 * Scale Then
                            ' The chunk crosses -Scale: the part above -Scale stays on the 2 * dr
                            ' ring, and the rest moves out to 3 * dr.
                            a1 = Z1
                            a2 = -1 * Scale
                            d1 = 2 * dr
                            Dim a1d As Double = a1 * 360 / Scale
                            Dim a2d As Double = a2 * 360 / Scale
                            ReDim Preserve Plgn(I)
                            Plgn(I) = Cycle(New Coordinate(X, Y), a1d, a2d, d1, dr * rw)
                            I += 1
                            a1 = -1 * Scale
                            a2 = Z2
                            d1 = 3 * dr
                            a1d = a1 * 360 / Scale
                            a2d = a2 * 360 / Scale
                            ReDim Preserve Plgn(I)
                            Plgn(I) = Cycle(New Coordinate(X, Y), a1d, a2d, d1, dr * rw)
                            I += 1

                        ElseIf Z1 < -1 * Scale And Z2 > -2 * Scale Then
                            ' The whole chunk lies within the second negative turn, so it uses the
                            ' 3 * dr ring.
                            a1 = Z1
                            a2 = Z2
                            d1 = 3 * dr
                            Dim a1d As Double = a1 * 360 / Scale
                            Dim a2d As Double = a2 * 360 / Scale
                            ReDim Preserve Plgn(I)
                            Plgn(I) = Cycle(New Coordinate(X, Y), a1d, a2d, d1, dr * rw)
                            I += 1

                        ElseIf Z1 > -2 * Scale And Z2 < -3 * Scale Then
                            a1 = Z1
                            a2 = -2 * Scale
                            d1 = 3 * dr
                            Dim a1d As Double = a1 * 360 / Scale
                            Dim a2d As Double = a2 * 360 / Scale
                            ReDim Preserve Plgn(I)
                            Plgn(I) = Cycle(New Coordinate(X, Y), a1d, a2d, d1, dr * rw)
                            I += 1
                            a1 = -2 * Scale
                            a2 = Z2
                            d1 = 4 * dr
                            a1d = a1 * 360 / Scale
                            a2d = a2 * 360 / Scale
                            ReDim Preserve Plgn(I)
                            Plgn(I) = Cycle(New Coordinate(X, Y), a1d, a2d, d1, dr * rw)
                            I += 1

                        ElseIf Z2 > 0 Then
                            ' Both ends are positive, so the sector lies on the innermost ring at
                            ' radius dr.
                            a1 = Z1
                            a2 = Z2
                            d1 = dr
                            Dim a1d As Double = a1 * 360 / Scale
                            Dim a2d As Double = a2 * 360 / Scale
                            ReDim Preserve Plgn(I)
                            Plgn(I) = Cycle(New Coordinate(X, Y), a1d, a2d, d1, dr * rw)
                            I += 1
                        End If
                        ' Continues from the clamped end, with the target restored to the original
                        ' end value.
                        Z1 = Z2
                        Z2 = Zm
                    Loop While Math.Abs(Z1 - Z2) > 0.01
                    ' The row is added only when the first sector exists; Cycle returns Nothing
                    ' when its arguments are reversed or it fails.
                    If Not Plgn Is Nothing AndAlso Plgn.Length > 0 AndAlso Not Plgn(0) Is Nothing Then
                        Dr1.Geometry = New MultiPolygon(Plgn)

                        FeatureDataTable.Rows.Add(Dr1)
                    End If
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Function Circle(b As Coordinate, a1 As Double, a2 As Double, r As Double) As Polygon

        Try
            Dim a As Double
            Dim c(0) As Coordinate
            Dim I As Integer = 0
            If a1 - a2 < 0 Then Return Nothing
            a = a1
            Do While a < a2
                ReDim Preserve c(I)
                c(I) = New Coordinate
                ' Adding 180 degrees places each point on the opposite side of b from angle a, the
                ' same orientation that Cycle and Triangle use.
                c(I).X = b.X + r * Math.Cos((a + 180) * rad)
                c(I).Y = b.Y + r * Math.Sin((a + 180) * rad)
                a += 5
                I += 1
            Loop
            a = a2
            ReDim Preserve c(I)
            c(I) = New Coordinate
            c(I).X = b.X + r * Math.Cos((a + 180) * rad)
            c(I).Y = b.Y + r * Math.Sin((a + 180) * rad)
            I += 1
            Dim LinearRing As LinearRing = New LinearRing(c)
            Dim Polygon As Polygon = New Polygon(LinearRing)
            Return Polygon

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Builds a ring sector: an inner arc at radius r from a1 down to a2, then an outer arc at r +
    ''' dr back up to a1, then a close. For example, a1 90, a2 0 and r 10 give 19 inner points, 19
    ''' outer points and one closing point.
    ''' </summary>
    Private Function Cycle(b As Coordinate, a1 As Double, a2 As Double, r As Double, dr As Double) As Polygon

        Try
            Dim a As Double
            Dim c(0) As Coordinate
            Dim I As Integer = 0
            ' The sector needs a1 greater than or equal to a2; otherwise no polygon is returned.
            If a1 - a2 < 0 Then Return Nothing
            a = a1
            ' Points are spaced 5 degrees apart; the loop stops before passing a2.
            Do While a > a2
                ReDim Preserve c(I)
                c(I) = New Coordinate
                c(I).X = b.X + r * Math.Cos((a + 180) * rad)
                c(I).Y = b.Y + r * Math.Sin((a + 180) * rad)
                a -= 5
                I += 1
            Loop
            ' Adds the exact end angle, so the arc reaches a2 even when the span is not a multiple
            ' of 5.
            a = a2
            ReDim Preserve c(I)
            c(I) = New Coordinate
            c(I).X = b.X + r * Math.Cos((a + 180) * rad)
            c(I).Y = b.Y + r * Math.Sin((a + 180) * rad)
            I += 1
            ' Walks back up at radius r + dr, so the outer edge runs the opposite way and the ring
            ' does not cross itself.
            Do While a < a1
                ReDim Preserve c(I)
                c(I) = New Coordinate
                c(I).X = b.X + (r + dr) * Math.Cos((a + 180) * rad)
                c(I).Y = b.Y + (r + dr) * Math.Sin((a + 180) * rad)
                a += 5
                I += 1
            Loop
            a = a1
            ReDim Preserve c(I)
            c(I) = New Coordinate
            c(I).X = b.X + (r + dr) * Math.Cos((a + 180) * rad)
            c(I).Y = b.Y + (r + dr) * Math.Sin((a + 180) * rad)
            I += 1
            ' Repeats the first inner point at a1, which closes the ring as LinearRing requires.
            ReDim Preserve c(I)
            c(I) = New Coordinate
            c(I).X = b.X + r * Math.Cos((a + 180) * rad)
            c(I).Y = b.Y + r * Math.Sin((a + 180) * rad)
            I += 1

            Dim LinearRing As LinearRing = New LinearRing(c)
            Dim Polygon As Polygon = New Polygon(LinearRing)
            Return Polygon

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Gives each row a triangular marker at angle Z * 360 / Scale, on the ring that CycleRadius
    ''' picks.
    ''' </summary>
    Public Sub CreateTriangleFeatureDataTable(DataTable As DataTable, Filter As String, XColumn As String, YColumn As String, ZColumn As String, Optional dr As Double = 10, Optional Scale As Double = 40)

        Try

            If IsNothing(DataTable) Then Exit Sub
            ' As in the circle builder, this replaces the layer's current feature table.
            FeatureDataTable = New FeatureDataTable(DataTable)
            For Each DC As DataColumn In DataTable.Columns
                Dim DC1 As DataColumn = New DataColumn(DC.ColumnName, DC.DataType)
                FeatureDataTable.Columns.Add(DC1)
            Next
            If XColumn = "" OrElse Not DataTable.Columns.Contains(XColumn) Then MsgBox("Error in X column coordinate definitions for datatable: " & DataTable.TableName)
            If YColumn = "" OrElse Not DataTable.Columns.Contains(YColumn) Then MsgBox("Error in Y1 column coordinate definitions for datatable: " & DataTable.TableName)
            If ZColumn = "" OrElse Not DataTable.Columns.Contains(ZColumn) Then MsgBox("Error in Z column coordinate definitions for datatable: " & DataTable.TableName)

            For Each P0 As DataRow In DataTable.Select(Filter)

                Dim P1 As FeatureDataRow = FeatureDataTable.NewRow
                P1.ItemArray = P0.ItemArray
                ' Rows with a null X, Y or Z are skipped and not added to the feature table.
                If Not IsDBNull(P0(XColumn)) And Not IsDBNull(P0(YColumn)) And Not IsDBNull(P0(ZColumn)) Then

                    Dim X As Double = P0(XColumn)
                    Dim Y As Double = P0(YColumn)
                    Dim Z As Double = P0(ZColumn)

                    Dim a As Double = Z * 360 / Scale

                    P1.Geometry = Triangle(New Coordinate(X, Y), a, dr)
                    FeatureDataTable.Rows.Add(P1)

                End If

            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ' Size of the triangle, azimuth a is degrees
    Public Shared Function Triangle(b As Coordinate, a As Double, dr As Double) As Polygon

        ' Three vertices plus a fourth copy of the first, which closes the ring.
        Dim c(3) As Coordinate
        Try
            ' The radius depends on which turn the angle lies in, so the marker sits on the ring
            ' that matches the sector drawing.
            Dim r As Double = CycleRadius(a, dr)
            c(0) = New Coordinate
            ' The two base points lie 2 degrees either side of a at radius r.
            c(0).X = b.X + r * Math.Cos((a - 2 + 180) * rad)
            c(0).Y = b.Y + r * Math.Sin((a - 2 + 180) * rad)

            c(1) = New Coordinate
            c(1).X = b.X + r * Math.Cos((a + 2 + 180) * rad)
            c(1).Y = b.Y + r * Math.Sin((a + 2 + 180) * rad)

            c(2) = New Coordinate
            ' The tip lies at angle a, 0.2 * dr further out; with dr 10 and a positive angle, the
            ' base is at 20 and the tip at 22.
            c(2).X = b.X + (r + 0.2 * dr) * Math.Cos((a + 180) * rad)
            c(2).Y = b.Y + (r + 0.2 * dr) * Math.Sin((a + 180) * rad)

            c(3) = New Coordinate
            c(3).X = c(0).X
            c(3).Y = c(0).Y

            Dim LinearRing As LinearRing = New LinearRing(c)
            Dim Polygon As Polygon = New Polygon(LinearRing)
            Return Polygon

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Maps an angle in degrees to a ring radius. With rw 1, the result equals the outer edge of
    ''' the matching band in CreateCircleFeatureDataTable: positive angles give dr + dr = 2 * dr,
    ''' and angles from 0 to -360 give 2 * dr + dr = 3 * dr.
    ''' </summary>
    Public Shared Function CycleRadius(a As Double, dr As Double) As Double
        Try
            Dim r As Double

            If a > 0 Then
                r = 2 * dr
            ElseIf a < 0 And a > -360 Then
                r = 3 * dr
            ElseIf a < -360 And a > -720 Then
                r = 4 * dr
            ElseIf a < -720 And a > -1080 Then
                r = 5 * dr
            ElseIf a < -1080 And a > -1440 Then
                r = 6 * dr
            ElseIf a < -1440 And a > -1800 Then
                r = 7 * dr
            Else
                ' Any angle not caught above falls here, including the exact boundaries 0, -360,
                ' -720 and so on, and angles at or below -1800.
                r = 8 * dr
            End If

            Return r

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return 0

        End Try

    End Function

End Class
