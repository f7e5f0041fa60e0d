' Methods on a point that fill in derived values on the point and its child records, then save
' each changed record with UpdateRow. UpdateReferenceLevels is the main pass: it sets the sequence
' and bottom if they are missing, fills in each intake's levels and depths, and adds abandonment
' grout. It then passes reference levels down to water levels and deletes repeated readings.
' Values below -900 (the code uses -999) mean "missing". Option Compare Text makes string
' comparisons such as "DVR90" and "" case-insensitive. Most methods catch every exception and show
' it in a message box, but UpdateSequence and UpdatePublicNo ignore errors silently.
Option Compare Text

Imports System.Data.OleDb
Imports System.Math
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports PointUtilities.Point
Imports ProjectionUtilities
Imports Utilities
Imports Utilities.Strings
Imports Utilities.DataSource
Imports Utilities.DGU
Imports Utilities.Files
Imports Utilities.ArrayList
Imports Utilities.DateAndTime
Imports Utilities.Translate

Partial Public Class Point
    Inherits PointObject

    Public Sub UpdateReferenceLevels()
        Try
            ' These run first because the intake loop below reads the point's values. A zero or
            ' negative Sequence or Bottom counts as unset.
            If Sequence <= 0 Then UpdateSequence()
            If Bottom <= 0 Then UpdateBottom(False)

            Dim LastStringNo As Integer = -1
            ' This order matters for LastStringNo. Within each string number, only the first
            ' intake in StringNo, IntakeNo, ScreenNo order that has no grouting can get the
            ' automatic grout record.
            For Each I As Intake In Intakes.OrderBy(Function(Intk) Intk.StringNo).ThenBy(Function(Intk) Intk.IntakeNo).ThenBy(Function(Intk) Intk.ScreenNo)
                ' The intake number and intake text are kept in step: text is filled from a
                ' positive number, and a negative number is parsed back from numeric text. A
                ' failed conversion is ignored.
                If I.IntakeNo > 0 And I.Intake = "" Then I.Intake = Trim(I.IntakeNo.ToString)
                Try
                    If I.IntakeNo < 0 And IsNumeric(I.Intake) Then I.IntakeNo = CInt(I.Intake)
                Catch ex As Exception
                End Try

                ' An intake without a reference level takes the point level Z1, plus Top when Top
                ' is known. For example, Z1 = 12.5 and Top = 0.3 give 12.8 with Reference "Point +
                ' Top". The vertical date, precision and method are copied from the point in both
                ' cases.
                If I.ReferenceLevel < -900 And Z1 > -900 Then
                    I.VerticalRefId = VerticalRefId1
                    If I.Top > -900 Then
                        I.ReferenceLevel = Z1 + I.Top
                        I.Reference = "Point + Top"
                        I.VerticalDate = VerticalDate1
                        I.VerticalPrecision = VerticalPrecision1
                        I.ElevationMethod = ElevationMethod1
                    Else
                        I.ReferenceLevel = Z1
                        I.Reference = "Point"
                        I.VerticalDate = VerticalDate1
                        I.VerticalPrecision = VerticalPrecision1
                        I.ElevationMethod = ElevationMethod1
                    End If
                End If
                If I.Depth1 > -900 And I.Depth2 > -900 And I.IntakeLength < 0 Then
                    I.IntakeLength = I.Depth2 - I.Depth1
                End If
                ' When Bottom is missing but both depths are known, Bottom is Depth2 less any
                ' positive IntakeDistance. In every other case, including when Bottom is already
                ' set, Depth1 and Depth2 are overwritten from Bottom, IntakeDistance and
                ' IntakeLength.
                If I.Bottom < -900 And I.Depth1 > -900 And I.Depth2 > -900 Then
                    If I.IntakeDistance > 0 Then
                        I.Bottom = I.Depth2 - I.IntakeDistance
                    Else
                        I.Bottom = I.Depth2
                    End If
                    I.IntakeLength = I.Depth2 - I.Depth1
                Else
                    I.Depth1 = I.Bottom - nz(I.IntakeDistance, 0, -999) - nz(I.IntakeLength, 0, -999)
                    I.Depth2 = I.Bottom - nz(I.IntakeDistance, 0, -999)
                End If
                If Me.AbandonMaterialId <> Guid.Empty AndAlso I.AbandonMaterialId = Guid.Empty Then
                    I.AbandonMaterialId = Me.AbandonMaterialId
                End If
                ' The point's abandon material takes precedence over the intake's own. The grout
                ' spans 0 to the intake Bottom. LastStringNo only moves on when a grout record is
                ' created.
                If Me.AbandonMaterialId <> Guid.Empty AndAlso I.StringNo <> LastStringNo AndAlso I.IntakeAbandonGrouting.Count = 0 Then
                    Dim AG As New IntakeAbandonGrout(I, 0, I.Bottom, Me.AbandonMaterialId)
                    LastStringNo = I.StringNo
                ElseIf I.AbandonMaterialId <> Guid.Empty AndAlso I.StringNo <> LastStringNo AndAlso I.IntakeAbandonGrouting.Count = 0 Then
                    Dim AG As New IntakeAbandonGrout(I, 0, I.Bottom, I.AbandonMaterialId)
                    LastStringNo = I.StringNo
                End If
                I.UpdateRow()

                Dim LastWL As WaterLevel = Nothing
                ' Readings are walked in time order. Any reading without a reference level takes
                ' the intake's level, which was settled above.
                For Each WL As WaterLevel In I.WaterLevels.OrderBy(Function(W) W.Time)
                    If WL.ReferenceLevel < -900 Then
                        WL.VerticalRefId = I.VerticalRefId
                        WL.ReferenceLevel = I.ReferenceLevel
                        WL.Reference = I.Reference
                        WL.UpdateRow()
                    End If
                    ' A reading is deleted as a duplicate of the kept reading before it when it is
                    ' less than a minute apart with the same situation and depth and reference
                    ' level within 0.001. LastWL is not moved, so a run of duplicates collapses to
                    ' its first reading.
                    If Not IsNothing(LastWL) AndAlso
                       System.Math.Abs(DateDiff(DateInterval.Minute, LastWL.Time, WL.Time)) < 1 AndAlso
                       LastWL.SituationId = WL.SituationId AndAlso
                       System.Math.Abs(LastWL.Depth - WL.Depth) < 0.001 AndAlso
                       System.Math.Abs(LastWL.ReferenceLevel - WL.ReferenceLevel) < 0.001 Then
                        WL.Delete()
                    ElseIf Not IsNothing(LastWL) AndAlso
                           LastWL.Time.Hour = 0 AndAlso LastWL.Time.Minute = 0 AndAlso
                           System.Math.Abs(DateDiff(DateInterval.Hour, LastWL.Time, WL.Time)) < 24 AndAlso
                           LastWL.SituationId = WL.SituationId AndAlso
                           System.Math.Abs(LastWL.Depth - WL.Depth) < 0.001 AndAlso
                           System.Math.Abs(LastWL.ReferenceLevel - WL.ReferenceLevel) < 0.001 Then
                        ' A kept midnight reading followed within 24 hours by the same values is
                        ' dropped in favour of the later, timed one. For example, 00:00 and 08:30
                        ' with equal depth keep only 08:30.
                        LastWL.Delete()
                        LastWL = WL
                    Else
                        LastWL = WL
                    End If
                Next
            Next

            ' X1 and Y1 are copied to the UTM32 EUREF89 fields only when Projection1 is 25832 and
            ' both coordinates are present.
            If Me.Projection1 = 25832 And X1 <> -999 And Y1 <> -999 Then
                Me.XUTM32EUREF89 = X1
                Me.YUTM32EUREF89 = Y1
            End If

            If Me.VerticalRefId1 = "DVR90" Then Me.ZDVR90 = Me.Z1

            ' Saves the point after all child records have been updated.
            UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the hole diameters from scratch: the existing ones are deleted, then one is created
    ''' per field log that has a method, diameter or tool.
    ''' </summary>
    Public Sub UpdateHoleDiameters()

        Try
            ' ToList takes a copy so that removing from HoleDiameters does not disturb the loop.
            For Each HD As HoleDiameter In Me.HoleDiameters.ToList()
                HD.Delete()
                HoleDiameters.Remove(HD)
            Next
            Dim Counter As Integer = 0
            For Each F As FieldLog In FieldLogs.Where(Function(L) L.Method <> "" OrElse L.Diameter <> "" OrElse L.Tool <> "").OrderBy(Function(L) L.Depth1)
                Counter += 1
                ' Numbers start at 1 and follow the field logs in Depth1 order.
                HoleDiameters.Add(New HoleDiameter(Me, Counter, F))
            Next
            Dim D1 As HoleDiameter = Nothing, D2 As HoleDiameter
            Counter = 0
            ' The second OrderBy replaces the first as the main key, so records are sorted by
            ' Depth1. Because LINQ ordering is stable, ties keep their HoleDiameterNo order.
            For Each HD2 As HoleDiameter In Me.HoleDiameters.OrderBy(Function(D) D.HoleDiameterNo).OrderBy(Function(D) D.Depth1)
                D2 = HD2
                Counter += 1
                If Not IsNothing(D1) Then
                    ' An open-ended record takes the next record's Depth1 as its Depth2. The
                    ' deepest record keeps its missing Depth2.
                    If D1.Depth2 < -990 Then
                        D1.Depth2 = D2.Depth1
                        D1.UpdateRow()
                    End If
                End If
                D1 = D2
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' The IntakeNo argument is compared with StringNo, so every intake in that string is updated.
    ''' </summary>
    Public Sub UpdateWaterLevelRefLevels(ByVal IntakeNo As Integer)

        Try
            For Each I As Intake In Me.Intakes.Where(Function(Intk) Intk.StringNo = IntakeNo)
                I.UpdateWaterLevelRefLevels("DK")
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub UpdateWaterLevelRefLevels()

        Try
            For Each I As Intake In Me.Intakes
                I.UpdateWaterLevelRefLevels("DK")
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' As with UpdateWaterLevelRefLevels, this covers every intake whose StringNo matches the
    ''' argument.
    ''' </summary>
    Public Sub UpdateWaterLevelMP(ByVal IntakeNo As Integer)

        Try
            For Each I As Intake In Me.Intakes.Where(Function(Intk) Intk.StringNo = IntakeNo)
                I.UpdateWaterLevelMP("DK")
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub UpdateWaterLevelMP()

        Try
            For Each I As Intake In Me.Intakes
                I.UpdateWaterLevelMP("DK")
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Matches intakes on StringNo, like the other overloads that take an intake number.
    ''' </summary>
    Public Sub AddWaterLevelMPs(ByVal IntakeNo As Integer)

        Try
            For Each I As Intake In Me.Intakes.Where(Function(Intk) Intk.StringNo = IntakeNo)
                I.AddWaterLevelMPs("DK")
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub AddWaterLevelMPs()

        Try
            For Each I As Intake In Me.Intakes
                I.AddWaterLevelMPs("DK")
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub AddHoleDiameter()
        Try
            ' One default record is added only when the point has a method, has no hole diameters
            ' yet, and the data set has a hole diameter table.
            If Me.Method <> "" AndAlso Me.HoleDiameters.Count = 0 AndAlso (Not IsNothing(Me.PointDataSet.HoleDiametersDataTab)) Then
                Me.HoleDiameters.Add(New HoleDiameter(Me))
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Derives Sequence from the digits in PointNo. When IsDGUNr accepts the number, only the text
    ''' after the first dot is used. For example, a non-DGU "B-12a3" gives "123" and so 123.
    ''' </summary>
    Public Sub UpdateSequence()

        Dim PointN As String = ""
        Dim SeqStr As String = ""

        Try
            PointN = Me.PointNo

            If IsDGUNr(PointN) Then
                Dim Pos As Integer = InStr(PointN, ".")
                If Pos > 0 Then PointN = Mid(PointN, Pos + 1)
            End If

            For iC As Integer = 0 To PointN.Length - 1
                If IsNumeric(PointN(iC)) Then
                    SeqStr += PointN(iC)
                End If
            Next

            ' More than six digits leaves Sequence unchanged. This also keeps the value within
            ' Integer range for CInt.
            If SeqStr.Length > 6 Then
            ElseIf SeqStr <> "" AndAlso IsNumeric(SeqStr) Then
                Me.Sequence = CInt(Val(SeqStr))
                UpdateRow()
            Else
                ' With no digits, Sequence is set to 0 but not saved.
                Me.Sequence = 0
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub UpdatePublicNo()
        Dim PointN As String = ""
        Dim SeqStr As String = ""

        Try
            PointN = PointNo
            ' Sources are tried in order: the existing PublicNo is normalised through GetDGUNr
            ' first, then PointNo, then Synonym. The last two are used only when PublicNo is
            ' empty.
            If IsDGUNr(Me.PublicNo) Then
                Me.PublicNo = GetDGUNr(Me.PublicNo)
                UpdateRow()
            ElseIf IsDGUNr(Me.PointNo) AndAlso Me.PublicNo = "" Then
                Me.PublicNo = GetDGUNr(Me.PointNo)
                UpdateRow()
            ElseIf IsDGUNr(Me.Synonym) AndAlso Me.PublicNo = "" Then
                Me.PublicNo = GetDGUNr(Me.Synonym)
                UpdateRow()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Assigns stratum layers to tests by depth. Strata1 supplies the main layer and Strata2 the
    ''' second layer. Intakes use Strata at their Depth1.
    ''' </summary>
    Public Sub UpdateTestLayers()

        Try
            For Each S As Sample In Me.Samples
                ' A sample keeps its layer unless it lacks a description, a generic sample type of
                ' E, or a layer. Its indurations and fissures are always reassigned.
                If S.Description = "" Or nz(S.GenericSampleType, "E") = "E" Or S.LayerId = Guid.Empty Then
                    S.LayerId = GetLayer(Me.Strata1, S.Depth)
                    S.UpdateRow()
                End If
                For Each In1 As Induration In S.Indurations
                    In1.TestLayerId = GetLayer(Me.Strata1, In1.Depth)
                    In1.UpdateRow()
                Next
                For Each Fi As Fissure In S.Fissures
                    Fi.TestLayerId = GetLayer(Me.Strata1, Fi.Depth)
                    Fi.UpdateRow()
                Next
            Next

            For Each CT As ClassificationTest In Me.ClassificationTests
                CT.TestLayerId = GetLayer(Me.Strata1, CT.Depth)

                CT.UpdateRow()
            Next

            For Each G As GrainSize In Me.GrainSizes
                G.TestLayerId = GetLayer(Me.Strata1, G.Depth)

                G.UpdateRow()
            Next

            For Each P As ProctorTest In Me.ProctorTests
                P.TestLayerId = GetLayer(Me.Strata1, P.Depth)

                P.UpdateRow()
            Next


            For Each V As VibrationTest In Me.VibrationTests
                V.TestLayerId = GetLayer(Me.Strata1, V.Depth)

                V.UpdateRow()
            Next
            For Each V As InsituVaneTest In Me.InsituVaneTests
                V.LayerId = GetLayer(Me.Strata1, V.Depth)
                V.LayerId2 = GetLayer(Me.Strata2, V.Depth)

                V.UpdateRow()
            Next
            For Each S As SPTData In Me.SPTTests
                S.LayerId = GetLayer(Me.Strata1, S.Depth)
                S.LayerId2 = GetLayer(Me.Strata2, S.Depth)

                S.UpdateRow()
            Next

            For Each P As PenetrationTest In Me.PenetrationTests
                P.LayerId = GetLayer(Me.Strata1, P.Depth)
                P.LayerId2 = GetLayer(Me.Strata2, P.Depth)

                P.UpdateRow()
            Next

            For Each CP As CPTPush In Me.CPTPushes
                For Each C As CPTData In CP.CPTData
                    C.LayerId = GetLayer(Me.Strata1, nz(C.DepthC, C.Depth, -999))
                    C.LayerId2 = GetLayer(Me.Strata2, nz(C.DepthC, C.Depth, -999))

                    C.UpdateRow()
                Next
            Next

            For Each I As Intake In Me.Intakes
                I.LayerId = GetLayer(Me.Strata, I.Depth1)
                I.UpdateRow()
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Hands the work to each sample; errors from any sample stop the loop and are shown.
    ''' </summary>
    Public Sub AddFissures()

        Try
            For Each S As Sample In Me.Samples
                S.AddFissures()
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub AddInduration()

        Try
            For Each S As Sample In Me.Samples
                S.AddInduration()
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub AddEmptySamples()

        Try
            For Each S As Sample In Me.Samples
                S.AddEmpty()
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Adds one classification test to each sample that has none. Returns the number added, or -1
    ''' after an error.
    ''' </summary>
    Public Function GenerateClassificationTests() As Integer

        Dim C As ClassificationTest
        Dim Counter As Integer = 0

        Try
            For Each S As Sample In Me.Samples
                If S.ClassificationTests.Count = 0 Then
                    C = New ClassificationTest(S)
                    If S.Length > 0 Then
                        ' The test sits halfway along the sample, rounded to two decimals. For
                        ' example, a length of 0.5 gives 0.25; a zero or negative length gives 0.
                        C.Distance = Round(nz(S.Length, -999) / 2, 2)
                    Else
                        C.Distance = 0
                    End If
                    C.TestLayerId = GetLayer(Me.Strata, C.Depth)

                    C.UpdateRow()

                    ' The new test is added to both the sample's list and the point's list so that
                    ' both stay consistent.
                    S.ClassificationTests.Add(C)
                    Me.ClassificationTests.Add(C)
                    Counter += 1
                End If
            Next
            Return Counter
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return -1
        End Try
    End Function
End Class
