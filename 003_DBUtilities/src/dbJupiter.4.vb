' Generates Visual Basic source text, writing it line by line to a numbered file. For each table
' row it emits a Case block that copies fields from a DataRow (DRow) into a JRow object and then
' calls an insert, delete or update method on JupiterWrite, chosen by the row's RowState. A second
' pass emits another list of Case lines that set JupiterUpdateable to true for the same tables.
' Option Compare Text makes every string test below case-insensitive, so "DRWPlant" matches
' "DRWPLANT" and "CatchPerm" matches "CATCHPERM".
Option Compare Text

Imports Utilities
Imports QUABETROUtilities

Partial Public Module dbJupiter

  ''' <summary>
  ''' The emitted text consists of bare Case clauses, so it only compiles once pasted inside a
  ''' Select Case that declares DTab, DRow, JRow's targets, Username, Password, JupiterError and the
  ''' New* variables.
  ''' </summary>
  Public Sub JupiterUpdateWrite()

    ' Each DT row supplies a "DBTable" name, used in emitted type and method names, and a "Table"
    ' name, used in the schema query; each DT_columns row supplies a field "Name" and its
    ' "FieldType".
    Dim DT, DT_columns As DataTable
    Dim DR, DR_columns As DataRow

    Dim fn As Integer
    Dim SQL As String

    Try
      ' FreeFile returns the next unused file number, so fn does not collide with other files
      ' already open in the program.
      fn = FreeFile()

      ' The first pass writes one complete Case block per table, in DT's row order.
      For i As Integer = 0 To DT.Rows.Count - 1
        DR = DT.Rows(i)
        PrintLine(fn, "Case """ + DR("DBTable") + """ ")
        PrintLine(fn, "")
        ' Both branches of the emitted #If name the same JRow type, so the JupiterVersion constant
        ' does not change the generated code.
        PrintLine(fn, "#If JupiterVersion = ""Test"" Then")
        PrintLine(fn, "  Dim JRow As New dk.geus.jupiterWriteTest." + DR("DBTable"))
        PrintLine(fn, "#Else")
        PrintLine(fn, "  Dim JRow As New dk.geus.jupiterWriteTest." + DR("DBTable"))
        PrintLine(fn, "#Endif")
        PrintLine(fn, "")

        'Get the attributes (schema info)
        SQL = "SELECT sysTableFields.*, sysAttributes.Value AS FieldType "
        ' The LEFT JOIN keeps fields that have no rows in sysAttributes; those fields come back
        ' with a null FieldType.
        SQL += "FROM (sysCntrls INNER JOIN sysTableFields ON sysCntrls.Cntrl = sysTableFields.Cntrl) LEFT JOIN sysAttributes ON sysCntrls.Cntrl = sysAttributes.Cntrl "
        ' Testing Name = 'Type' or Is Null drops the other attribute rows, so each field appears
        ' once. It also excludes internal, autonumbered and skipped fields, so the generated code
        ' never assigns them.
        SQL = SQL + "WHERE (sysAttributes.Name = 'Type' Or sysAttributes.Name Is Null) AND Table = '" + DR("Table") + "' AND Internal = false and Autonumber = false and Skip = false "
        SQL += "ORDER BY sysTableFields.Seq"

        ' Field copying is emitted only for Added and Modified rows. Reading a deleted DataRow's
        ' current values throws, which is why the delete calls below read DataRowVersion.Original
        ' instead.
        PrintLine(fn, " If DRow.RowState = DataRowState.Added or DRow.RowState = DataRowState.Modified Then")
        ' One guarded assignment line is emitted per field, in DT_columns order (the query sorts
        ' by Seq).
        For j As Integer = 0 To DT_columns.Rows.Count - 1
          DR_columns = DT_columns.Rows(j)
          ' FieldType picks the conversion: Integer, Single and Double map to CInt, CSng and CDbl,
          ' Date is assigned unconverted, and VarWChar and every other type are trimmed as text.
          If DR_columns("FieldType") = "Integer" Then
            ' For a hypothetical Integer field "Depth", this writes: If
            ' DTab.Columns.IndexOf("Depth") > -1 AndAlso Not IsDBNull(DRow!Depth) then JRow.Depth
            ' = CInt(DRow!Depth). A missing column or a null value leaves the JRow property
            ' untouched.
            PrintLine(fn, "  If DTab.Columns.IndexOf(""" + DR_columns("Name") + """) > -1 AndAlso Not IsDBNull(DRow!" + DR_columns("Name") + ") then JRow." + DR_columns("Name") + " = CInt(DRow!" + DR_columns("Name") + ")")
          ElseIf DR_columns("FieldType") = "Single" Then
            PrintLine(fn, "  If DTab.Columns.IndexOf(""" + DR_columns("Name") + """) > -1 AndAlso Not IsDBNull(DRow!" + DR_columns("Name") + ") then JRow." + DR_columns("Name") + " = CSng(DRow!" + DR_columns("Name") + ")")
          ElseIf DR_columns("FieldType") = "Double" Then
            PrintLine(fn, "  If DTab.Columns.IndexOf(""" + DR_columns("Name") + """) > -1 AndAlso Not IsDBNull(DRow!" + DR_columns("Name") + ") then JRow." + DR_columns("Name") + " = CDbl(DRow!" + DR_columns("Name") + ")")
          ElseIf DR_columns("FieldType") = "VarWChar" Then
            PrintLine(fn, "  If DTab.Columns.IndexOf(""" + DR_columns("Name") + """) > -1 AndAlso Not IsDBNull(DRow!" + DR_columns("Name") + ") then JRow." + DR_columns("Name") + " = trim(DRow!" + DR_columns("Name") + ")")
          ElseIf DR_columns("FieldType") = "Date" Then
            ' A Date value goes straight to the property, so the generated code relies on the
            ' DataRow already holding a date.
            PrintLine(fn, "  If DTab.Columns.IndexOf(""" + DR_columns("Name") + """) > -1 AndAlso Not IsDBNull(DRow!" + DR_columns("Name") + ") then JRow." + DR_columns("Name") + " = DRow!" + DR_columns("Name"))
          Else
            ' This fallback is the same as the VarWChar case, so an unrecognised FieldType still
            ' produces a trimmed assignment.
            PrintLine(fn, "  If DTab.Columns.IndexOf(""" + DR_columns("Name") + """) > -1 AndAlso Not IsDBNull(DRow!" + DR_columns("Name") + ") then JRow." + DR_columns("Name") + " = trim(DRow!" + DR_columns("Name") + ")")
          End If
        Next
        ' This closes the emitted Added/Modified If from above. The insert, delete and update
        ' branches that follow form a separate If.
        PrintLine(fn, "End If")
        PrintLine(fn, "")

        'Commit the record
        PrintLine(fn, "  If DRow.RowState = DataRowState.Added Then")

        ' For these seven tables the insert result is kept in a named variable and the error is
        ' read from its elmErr member. The comparison ignores case, so "WRRWATCOURDRAIN" also
        ' matches a DBTable value such as "WrrWatCourDrain".
        If DR("DBTable") = "DRWPlant" Then
          PrintLine(fn, "    NewPlantId = JupiterWrite.insert" + DR("DBTable") + "Pw(JRow, Username, Password)")
          PrintLine(fn, "    JupiterError = NewPlantId.elmErr")
        ElseIf DR("DBTable") = "CatchPerm" Then
          PrintLine(fn, "    NewCatchPerm = JupiterWrite.insert" + DR("DBTable") + "Pw(JRow, Username, Password)")
          PrintLine(fn, "    JupiterError = NewCatchPerm.elmErr")
        ElseIf DR("DBTable") = "DRWChemSample" Then
          PrintLine(fn, "    NewDrwChemSample = JupiterWrite.insert" + DR("DBTable") + "Pw(JRow, Username, Password)")
          PrintLine(fn, "    JupiterError = NewDrwChemSample.elmErr")
        ElseIf DR("DBTable") = "DRWFirm" Then
          PrintLine(fn, "    NewDrwFirm = JupiterWrite.insert" + DR("DBTable") + "Pw(JRow, Username, Password)")
          PrintLine(fn, "    JupiterError = NewDrwFirm.elmErr")
        ElseIf DR("DBTable") = "DrwPlantLandReg" Then
          PrintLine(fn, "    NewDrwPlantLandReg = JupiterWrite.insert" + DR("DBTable") + "Pw(JRow, Username, Password)")
          PrintLine(fn, "    JupiterError = NewDrwPlantLandReg.elmErr")
        ElseIf DR("DBTable") = "WrrCatchment" Then
          PrintLine(fn, "    NewWrrCatchment = JupiterWrite.insert" + DR("DBTable") + "Pw(JRow, Username, Password)")
          PrintLine(fn, "    JupiterError = NewWrrCatchment.elmErr")
        ElseIf DR("DBTable") = "WRRWATCOURDRAIN" Then
          PrintLine(fn, "    NewWrrWatCourDrain = JupiterWrite.insert" + DR("DBTable") + "Pw(JRow, Username, Password)")
          PrintLine(fn, "    JupiterError = NewWrrWatCourDrain.elmErr")
        Else
          ' For every other table, the insert call's return value is itself stored as
          ' JupiterError.
          PrintLine(fn, "    JupiterError = JupiterWrite.insert" + DR("DBTable") + "Pw(JRow, Username, Password)")
        End If

        'Delete the record
        PrintLine(fn, "  ElseIf DRow.RowState = DataRowState.Deleted Then")
        ' Each listed table has its own key columns passed to delete, taken from the Original row
        ' version. A table not listed gets an empty Deleted branch, so deletions of its rows are
        ' emitted as no-ops.
        If DR("DBTable") = "ADMINISTRATOR" Then
          PrintLine(fn, "    JupiterError = JupiterWrite.delete" + DR("DBTable") + "Pw(DRow(""Administratorid"", DataRowVersion.Original), Username, Password)")
        ElseIf DR("DBTable") = "BORECATCHCOND" Then
          ' Composite keys are passed in the order written here, which must match the parameter
          ' order of the corresponding JupiterWrite delete method.
          PrintLine(fn, "    JupiterError = JupiterWrite.delete" + DR("DBTable") + "Pw(DRow(""boreholeno"", DataRowVersion.Original), DRow(""permissionid"", DataRowVersion.Original), Username, Password)")
        ElseIf DR("DBTable") = "CATCHPERM" Then
          PrintLine(fn, "    JupiterError = JupiterWrite.delete" + DR("DBTable") + "Pw(DRow(""permissionid"", DataRowVersion.Original), Username, Password)")
        ElseIf DR("DBTable") = "DRWCHEMANALYSIS" Then
          PrintLine(fn, "    JupiterError = JupiterWrite.delete" + DR("DBTable") + "Pw(DRow(""sampleid"", DataRowVersion.Original), DRow(""compoundno"", DataRowVersion.Original), DRow(""analysisno"", DataRowVersion.Original), Username, Password)")
        ElseIf DR("DBTable") = "DRWCHEMSAMPLE" Then
          PrintLine(fn, "    JupiterError = JupiterWrite.delete" + DR("DBTable") + "Pw(DRow(""sampleid"", DataRowVersion.Original), Username, Password)")
        ElseIf DR("DBTable") = "DRWFIRM" Then
          PrintLine(fn, "    JupiterError = JupiterWrite.delete" + DR("DBTable") + "Pw(DRow(""firmid"", DataRowVersion.Original), Username, Password)")
        ElseIf DR("DBTable") = "DRWFIRMREF" Then
          PrintLine(fn, "    JupiterError = JupiterWrite.delete" + DR("DBTable") + "Pw(DRow(""plantid"", DataRowVersion.Original), DRow(""contacttypeid"", DataRowVersion.Original), DRow(""firmid"", DataRowVersion.Original), Username, Password)")
        ElseIf DR("DBTable") = "DRWPLANT" Then
          PrintLine(fn, "    JupiterError = JupiterWrite.delete" + DR("DBTable") + "Pw(DRow(""plantid"", DataRowVersion.Original), Username, Password)")
        ElseIf DR("DBTable") = "DRWPLANTINTAKE" Then
          PrintLine(fn, "    JupiterError = JupiterWrite.delete" + DR("DBTable") + "Pw(DRow(""intakeplantid"", DataRowVersion.Original), Username, Password)")
        ElseIf DR("DBTable") = "DRWPLANTLANDREG" Then
          PrintLine(fn, "    JupiterError = JupiterWrite.delete" + DR("DBTable") + "Pw(DRow(""landregid"", DataRowVersion.Original), Username, Password)")
        ElseIf DR("DBTable") = "DRWSAMPLEREMARK" Then
          PrintLine(fn, "    JupiterError = JupiterWrite.delete" + DR("DBTable") + "Pw(DRow(""sampleid"", DataRowVersion.Original), DRow(""remarkid"", DataRowVersion.Original), Username, Password)")
        ElseIf DR("DBTable") = "FIELDWATCOND" Then
          PrintLine(fn, "    JupiterError = JupiterWrite.delete" + DR("DBTable") + "Pw(DRow(""permissionid"", DataRowVersion.Original), DRow(""boreholeno"", DataRowVersion.Original), Username, Password)")
        ElseIf DR("DBTable") = "FIELDWATSOILTYPE" Then
          PrintLine(fn, "    JupiterError = JupiterWrite.delete" + DR("DBTable") + "Pw(DRow(""permissionid"", DataRowVersion.Original), DRow(""subsoiltype"", DataRowVersion.Original), DRow(""boreholeno"", DataRowVersion.Original),  Username, Password)")
        ElseIf DR("DBTable") = "GRWCHEMANALYSIS" Then
          PrintLine(fn, "    JupiterError = JupiterWrite.delete" + DR("DBTable") + "Pw(DRow(""sampleid"", DataRowVersion.Original), DRow(""compoundno"", DataRowVersion.Original), DRow(""analysisno"", DataRowVersion.Original), Username, Password)")
        ElseIf DR("DBTable") = "GRWCHEMSAMPLE" Then
          PrintLine(fn, "    JupiterError = JupiterWrite.delete" + DR("DBTable") + "Pw(DRow(""sampleid"", DataRowVersion.Original), Username, Password)")
        ElseIf DR("DBTable") = "GRWSAMPLEREMARK" Then
          PrintLine(fn, "    JupiterError = JupiterWrite.delete" + DR("DBTable") + "Pw(DRow(""sampleid"", DataRowVersion.Original), DRow(""remarkid"", DataRowVersion.Original),  Username, Password)")
        ElseIf DR("DBTable") = "INTAKECATCHMENT" Then
          ' This key includes a start date as well as an id, so the delete relies on the original
          ' date value being unchanged.
          PrintLine(fn, "    JupiterError = JupiterWrite.delete" + DR("DBTable") + "Pw(DRow(""startdate"", DataRowVersion.Original), DRow(""intakeplantid"", DataRowVersion.Original), Username, Password)")
        ElseIf DR("DBTable") = "MEASURINGSTATION" Then
          PrintLine(fn, "    JupiterError = JupiterWrite.delete" + DR("DBTable") + "Pw(DRow(""measuringstationid"", DataRowVersion.Original), Username, Password)")
        ElseIf DR("DBTable") = "PLANTCATCHCOND" Then
          PrintLine(fn, "    JupiterError = JupiterWrite.delete" + DR("DBTable") + "Pw(DRow(""permissionid"", DataRowVersion.Original), DRow(""plantid"", DataRowVersion.Original),  Username, Password)")
        ElseIf DR("DBTable") = "SUPPLANALYSEPARAM" Then
          PrintLine(fn, "    JupiterError = JupiterWrite.delete" + DR("DBTable") + "Pw(DRow(""boreholeno"", DataRowVersion.Original), DRow(""permissionid"", DataRowVersion.Original), DRow(""parameter"", DataRowVersion.Original), Username, Password)")
        ElseIf DR("DBTable") = "TREATMENTPLANT" Then
          PrintLine(fn, "    JupiterError = JupiterWrite.delete" + DR("DBTable") + "Pw(DRow(""plantid"", DataRowVersion.Original), DRow(""treatmentplantno"", DataRowVersion.Original),  Username, Password)")
        ElseIf DR("DBTable") = "WATLEVEL" Then
          PrintLine(fn, "    JupiterError = JupiterWrite.delete" + DR("DBTable") + "Pw(DRow(""boreholeno"", DataRowVersion.Original), DRow(""watlevelno"", DataRowVersion.Original), Username, Password)")
        ElseIf DR("DBTable") = "WATLEVMP" Then
          PrintLine(fn, "    JupiterError = JupiterWrite.delete" + DR("DBTable") + "Pw(DRow(""boreholeno"", DataRowVersion.Original), DRow(""watlevmpno"", DataRowVersion.Original),  Username, Password)")
        ElseIf DR("DBTable") = "WRRCATCHMENT" Then
          PrintLine(fn, "    JupiterError = JupiterWrite.delete" + DR("DBTable") + "Pw(DRow(""plantcatchmentid"", DataRowVersion.Original), Username, Password)")
        ElseIf DR("DBTable") = "WRREXPORT" Then
          PrintLine(fn, "    JupiterError = JupiterWrite.delete" + DR("DBTable") + "Pw(DRow(""expid"", DataRowVersion.Original), Username, Password)")
        ElseIf DR("DBTable") = "WRRFEEBILL" Then
          PrintLine(fn, "    JupiterError = JupiterWrite.delete" + DR("DBTable") + "Pw(DRow(""year"", DataRowVersion.Original), DRow(""plantid"", DataRowVersion.Original), Username, Password)")
        ElseIf DR("DBTable") = "WRRSUPPLY" Then
          PrintLine(fn, "    JupiterError = JupiterWrite.delete" + DR("DBTable") + "Pw(DRow(""plantid"", DataRowVersion.Original), DRow(""startdate"", DataRowVersion.Original), DRow(""supplytype"", DataRowVersion.Original), Username, Password)")
        ElseIf DR("DBTable") = "WRRWATCOURDRAIN" Then
          PrintLine(fn, "    JupiterError = JupiterWrite.delete" + DR("DBTable") + "Pw(DRow(""drainageareaid"", DataRowVersion.Original), Username, Password)")
        ElseIf DR("DBTable") = "WRRWATCOURINFLU" Then
          PrintLine(fn, "    JupiterError = JupiterWrite.delete" + DR("DBTable") + "Pw(DRow(""watercourseinfluenceid"", DataRowVersion.Original), Username, Password)")
        End If

        'Update the record
        PrintLine(fn, "  ElseIf DRow.RowState = DataRowState.Modified Then")
        ' Every table gets the same update call, which passes the whole JRow filled by the field
        ' copying above rather than key columns.
        PrintLine(fn, "    JupiterError = JupiterWrite.update" + DR("DBTable") + "Pw(JRow, Username, Password)")

        ' This closes the emitted RowState If. Rows that are Unchanged or Detached fall through
        ' without any call.
        PrintLine(fn, "  End If")
        PrintLine(fn, "")
      Next

      ' The second pass walks the same tables again and emits a shorter Case list. Its output
      ' follows all the first-pass blocks in the file, so the two lists must be separated by hand
      ' into different Select blocks.
      For i As Integer = 0 To DT.Rows.Count - 1
        DR = DT.Rows(i)
        PrintLine(fn, "Case """ + DR("DBTable") + """ ")
        ' Each table handled above gets a matching Case that marks it updateable, so the two lists
        ' stay in step as long as both are regenerated together.
        PrintLine(fn, "  JupiterUpdateable = true")
      Next

      ' The message appears only when both passes finish without an exception.
      MsgBox("Finished")
    Catch ex As Exception
      ' Any failure stops generation at that point and is logged with code -2, which can leave a
      ' partly written file.
      ErrorLog.LogError(-2, ex)
    Finally
      ' The file number is closed in Finally, so it is released whether generation succeeds or
      ' fails.
      FileClose(fn)
    End Try

  End Sub

End Module
