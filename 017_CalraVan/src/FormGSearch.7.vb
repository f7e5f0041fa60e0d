' Turns the checked criteria of the search form into one SQL WHERE string. WSQL tests each
' checkbox in a fixed order and appends a condition for it. GAnd puts a line break and AND before
' every condition but the first, GQuote makes a quoted text literal, and GList makes a comma list
' of such literals. A criterion that is unchecked or has no value adds nothing, so with nothing
' checked the result is "".
Option Compare Text

Partial Public Class FormGSearch
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' The WHERE string from the checked criteria of the form. bSQL gives it to the SQL handler,
    ''' bExecute to the page it opens.
    ''' </summary>
    Private Function WSQL() As String
        Dim W As String = ""
        Try
            ' Val reads the leading number of the value, so text that does not start with a number
            ' becomes 0.
            If cRegion.Checked AndAlso Not IsNothing(RegionList.SelectedValue) Then W = GAnd(W) & "RegionNo = " & Val(RegionList.SelectedValue)
            If cMunicipality.Checked AndAlso Not IsNothing(MunicipalityList.SelectedValue) Then W = GAnd(W) & "MunicipalityNo = " & Val(MunicipalityList.SelectedValue)
            If cProject.Checked AndAlso TypeOf ProjectList.SelectedValue Is Guid Then W = GAnd(W) & "ProjectId = {" & ProjectList.SelectedValue.ToString & "}"
            If cPoint.Checked AndAlso TypeOf PointList.SelectedValue Is Guid Then W = GAnd(W) & "PointId = {" & PointList.SelectedValue.ToString & "}"
            If cPointType.Checked AndAlso Not IsNothing(PointTypeList.SelectedValue) Then W = GAnd(W) & "PointType = " & GQuote(CStr(PointTypeList.SelectedValue))
            If cIntake.Checked AndAlso Not IsNothing(IntakeList.SelectedValue) Then W = GAnd(W) & "IntakeNo = " & Val(IntakeList.SelectedValue)
            If cAquifer.Checked AndAlso TypeOf AquiferList.SelectedValue Is Guid Then W = GAnd(W) & "AquiferId = {" & AquiferList.SelectedValue.ToString & "}"
            If cSelection.Checked AndAlso TypeOf SelectionList.SelectedValue Is Guid Then W = GAnd(W) & "SelectionId = {" & SelectionList.SelectedValue.ToString & "}"
            If cActive.Checked Then W = GAnd(W) & "Active = True"
            If cMedium.Checked AndAlso Not IsNothing(MediumList.SelectedValue) Then W = GAnd(W) & "MediumId = " & GQuote(CStr(MediumList.SelectedValue))
            If cPurpose.Checked AndAlso Not IsNothing(PurposeList.SelectedValue) Then W = GAnd(W) & "PurposeId = " & GQuote(CStr(PurposeList.SelectedValue))
            ' Dates go in as quoted yyyy-MM-dd text; with both boxes checked, the two conditions
            ' form a closed range.
            If cStartDate.Checked Then W = GAnd(W) & "SampleDate >= " & GQuote(Format(StartDate.Value, "yyyy-MM-dd"))
            If cEndDate.Checked Then W = GAnd(W) & "SampleDate <= " & GQuote(Format(EndDate.Value, "yyyy-MM-dd"))
            If cParameter.Checked AndAlso Not IsNothing(ParameterList.SelectedValue) Then W = GAnd(W) & "ParameterId = " & GQuote(CStr(ParameterList.SelectedValue))
            If cParameters.Checked AndAlso Trim(Parameters.Text) <> "" Then W = GAnd(W) & "ParameterId IN (" & GList(Parameters.Text) & ")"
            If cMinusParameters.Checked AndAlso Trim(MinusParameters.Text) <> "" Then W = GAnd(W) & "ParameterId NOT IN (" & GList(MinusParameters.Text) & ")"
            If cUnit.Checked AndAlso Not IsNothing(UnitList.SelectedValue) Then W = GAnd(W) & "UnitId = " & GQuote(CStr(UnitList.SelectedValue))
            If cAttribute.Checked AndAlso Not IsNothing(AttributeList.SelectedValue) Then W = GAnd(W) & "Attribute = " & GQuote(CStr(AttributeList.SelectedValue))
            If cCoordinateBoundaries.Checked AndAlso Trim(CoordinateBoundaries.Text) <> "" Then
                ' Brackets become spaces and the text is split on spaces, so "(100 200) (300 50)"
                ' gives 100, 200, 300 and 50. Min and Max then give X from 100 to 300 and Y from
                ' 50 to 200, whichever corner comes first. Fewer than four numbers add no
                ' condition, and numbers past the fourth are ignored.
                Dim N() As Double = (From S In CoordinateBoundaries.Text.Replace("(", " ").Replace(")", " ").Split({" "c}, StringSplitOptions.RemoveEmptyEntries) Select Val(S)).ToArray
                If N.Length >= 4 Then
                    W = GAnd(W) & "X >= " & Str(Math.Min(N(0), N(2))) & " AND X <= " & Str(Math.Max(N(0), N(2))) &
                        " AND Y >= " & Str(Math.Min(N(1), N(3))) & " AND Y <= " & Str(Math.Max(N(1), N(3)))
                End If
            End If
            ' The brackets keep an OR inside the free text from joining the surrounding ANDs.
            If cCriteria.Checked AndAlso Trim(Criteria.Text) <> "" Then W = GAnd(W) & "(" & Criteria.Text & ")"
        Catch ex As Exception
            ' After an error, the conditions added so far are still returned.
            MsgBox(ex.ToString)
        End Try
        Return W
    End Function

    Private Function GAnd(W As String) As String
        ' For example, "" gives "", while "A = 1" gives "A = 1", a line break and " AND ".
        Return If(W = "", "", W & vbCrLf & " AND ")
    End Function

    Private Function GQuote(S As String) As String
        ' For example, " 'O'Neil' " is trimmed, loses its outer apostrophes and has the inner one
        ' doubled, giving 'O''Neil'.
        Return "'" & Trim(S).Trim("'"c).Replace("'", "''") & "'"
    End Function

    Private Function GList(Text As String) As String
        ' Semicolons count as commas and blank entries are dropped, so "A; B,,C" gives
        ' 'A','B','C'.
        Return String.Join(",", From S In Text.Replace(";", ",").Split(","c) Where Trim(S) <> "" Select GQuote(S))
    End Function

End Class
