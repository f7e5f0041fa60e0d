' Converts single ADO.NET DataRow objects into screen and water-level records of the
' PCJupiterXLProd types, one field at a time. Both readers follow the same path. They pick the row
' version, then copy each known column only when the class's DataTable has that column and the
' value is not DBNull. They set the matching Specified flag for most value fields and finally
' rewrite the borehole number through GetDGUNr. Option Compare Text makes string comparisons in
' this file, including the empty-borehole test, case-insensitive. Any exception while mapping
' makes a reader return Nothing, and with the DELTA symbol defined both readers compile to empty
' bodies.
Option Compare Text

Imports Utilities
Imports LogUtilities.LogMessage
Imports System.ServiceModel
Imports LogUtilities

Partial Public Class dbJupiter3



#Region " Read functions"

  ''' <summary>
  ''' Builds a screen from one row; the caller gets Nothing rather than a partly filled object if
  ''' any column read or conversion throws. Columns are checked against the DataTable member, not
  ''' DataRow.Table, so the row is expected to carry the same columns as that table.
  ''' </summary>
  Public Function ScreenRead(ByVal DataRow As DataRow) As PCJupiterXLProd.screen

    ' Created before the conditional block; when DELTA is defined nothing below is compiled,
    ' Return is never reached and the function yields Nothing, so this object is then discarded.
    Dim lScreen As New PCJupiterXLProd.screen

#If Not DELTA Then
    ' Everything that can throw sits inside this Try, including the GetDGUNr call at the end.
    Try

      ' A row marked Deleted has no Current version and reading it throws, so its Original values
      ' are read instead; this lets deleted rows still be mapped.
      Dim strVersion As DataRowVersion
      If DataRow.RowState = DataRowState.Deleted Then _
        strVersion = DataRowVersion.Original _
      Else _
        strVersion = DataRowVersion.Current

      ' GUID columns go through ToString so either a Guid or a string value yields text; a Guid
      ' value gives the 36-character hyphenated form.
      If DataTable.Columns.Contains("GUID_INTAKE") AndAlso Not IsDBNull(DataRow.Item("GUID_INTAKE", strVersion)) Then _
        lScreen.guidIntake = DataRow.Item("GUID_INTAKE", strVersion).ToString()


      If DataTable.Columns.Contains("BOREHOLEID") AndAlso Not IsDBNull(DataRow.Item("BOREHOLEID", strVersion)) Then
        ' Value fields are paired with a Specified flag set to True only when a value was copied;
        ' a missing column or DBNull leaves the flag untouched. String fields get no flag here.
        lScreen.boreholeid = CType(DataRow.Item("BOREHOLEID", strVersion), Long)
        lScreen.boreholeidSpecified = True
      End If

      ' The borehole number is copied untrimmed; it is only rewritten at the end through GetDGUNr.
      If DataTable.Columns.Contains("BOREHOLENO") AndAlso Not IsDBNull(DataRow.Item("BOREHOLENO", strVersion)) Then _
        lScreen.boreholeno = CType(DataRow.Item("BOREHOLENO", strVersion), String)

      If DataTable.Columns.Contains("INTAKEID") AndAlso Not IsDBNull(DataRow.Item("INTAKEID", strVersion)) Then
        ' CType to Long accepts any numeric column type; a fractional Decimal or Double is rounded
        ' to the nearest even integer on a tie, e.g. 2.5 becomes 2 and 3.5 becomes 4, and a
        ' non-numeric value throws so the reader returns Nothing.
        lScreen.intakeid = CType(DataRow.Item("INTAKEID", strVersion), Long)
        lScreen.intakeidSpecified = True
      End If

      If DataTable.Columns.Contains("INTAKENO") AndAlso Not IsDBNull(DataRow.Item("INTAKENO", strVersion)) Then
        lScreen.intakeno = CType(DataRow.Item("INTAKENO", strVersion), Long)
        lScreen.intakenoSpecified = True
      End If

      If DataTable.Columns.Contains("GUID") AndAlso Not IsDBNull(DataRow.Item("GUID", strVersion)) Then _
        lScreen.guid = DataRow.Item("GUID", strVersion).ToString()


      If DataTable.Columns.Contains("SCREENID") AndAlso Not IsDBNull(DataRow.Item("SCREENID", strVersion)) Then
        lScreen.screenid = CType(DataRow.Item("SCREENID", strVersion), Long)
        lScreen.screenidSpecified = True
      End If

      If DataTable.Columns.Contains("SCREENNO") AndAlso Not IsDBNull(DataRow.Item("SCREENNO", strVersion)) Then _
        lScreen.screenno = CType(DataRow.Item("SCREENNO", strVersion), Long)


      ' TOP and BOTTOM are cast to Double; an integer value such as 12 becomes 12.0, and a numeric
      ' string is parsed using the current culture.
      If DataTable.Columns.Contains("TOP") AndAlso Not IsDBNull(DataRow.Item("TOP", strVersion)) Then _
        lScreen.top = CType(DataRow.Item("TOP", strVersion), Double)


      If DataTable.Columns.Contains("BOTTOM") AndAlso Not IsDBNull(DataRow.Item("BOTTOM", strVersion)) Then _
        lScreen.bottom = CType(DataRow.Item("BOTTOM", strVersion), Double)


      If DataTable.Columns.Contains("DIAMETER") AndAlso Not IsDBNull(DataRow.Item("DIAMETER", strVersion)) Then
        lScreen.diameter = CType(DataRow.Item("DIAMETER", strVersion), Double)
        lScreen.diameterSpecified = True
      End If

      ' Trim converts the column value to String and strips leading and trailing spaces, so a
      ' padded fixed-width value such as "PVC   " is stored as "PVC".
      If DataTable.Columns.Contains("UNIT") AndAlso Not IsDBNull(DataRow.Item("UNIT", strVersion)) Then _
        lScreen.unit = Trim(DataRow.Item("UNIT", strVersion))

      If DataTable.Columns.Contains("DIAMETERMM") AndAlso Not IsDBNull(DataRow.Item("DIAMETERMM", strVersion)) Then
        lScreen.diametermm = CType(DataRow.Item("DIAMETERMM", strVersion), Long)
        lScreen.diametermmSpecified = True
      End If

      If DataTable.Columns.Contains("MATERIAL") AndAlso Not IsDBNull(DataRow.Item("MATERIAL", strVersion)) Then _
        lScreen.material = Trim(DataRow.Item("MATERIAL", strVersion))

      If DataTable.Columns.Contains("STRENGTH") AndAlso Not IsDBNull(DataRow.Item("STRENGTH", strVersion)) Then
        lScreen.strength = CType(DataRow.Item("STRENGTH", strVersion), Long)
        lScreen.strengthSpecified = True
      End If

      If DataTable.Columns.Contains("SLOTOPENIN") AndAlso Not IsDBNull(DataRow.Item("SLOTOPENIN", strVersion)) Then
        lScreen.slotopenin = CType(DataRow.Item("SLOTOPENIN", strVersion), Double)
        lScreen.slotopeninSpecified = True
      End If

      If DataTable.Columns.Contains("STARTDATE") AndAlso Not IsDBNull(DataRow.Item("STARTDATE", strVersion)) Then
        ' CType to Date needs a DateTime value or a string the current culture can parse; anything
        ' else throws and the whole reader returns Nothing.
        lScreen.startdate = CType(DataRow.Item("STARTDATE", strVersion), Date)
        lScreen.startdateSpecified = True
      End If

      If DataTable.Columns.Contains("ENDDATE") AndAlso Not IsDBNull(DataRow.Item("ENDDATE", strVersion)) Then
        lScreen.enddate = CType(DataRow.Item("ENDDATE", strVersion), Date)
        lScreen.enddateSpecified = True
      End If

      If DataTable.Columns.Contains("WALLTHICKN") AndAlso Not IsDBNull(DataRow.Item("WALLTHICKN", strVersion)) Then
        lScreen.wallthickn = CType(DataRow.Item("WALLTHICKN", strVersion), Long)
        lScreen.wallthicknSpecified = True
      End If

      If DataTable.Columns.Contains("FITTING") AndAlso Not IsDBNull(DataRow.Item("FITTING", strVersion)) Then _
        lScreen.fitting = Trim(DataRow.Item("FITTING", strVersion))

      If DataTable.Columns.Contains("TOPBOTQUALI") AndAlso Not IsDBNull(DataRow.Item("TOPBOTQUALI", strVersion)) Then _
        lScreen.topbotquali = Trim(DataRow.Item("TOPBOTQUALI", strVersion))

      If DataTable.Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(DataRow.Item("INSERTDATE", strVersion)) Then
        lScreen.insertdate = CType(DataRow.Item("INSERTDATE", strVersion), Date)
        lScreen.insertdateSpecified = True
      End If

      If DataTable.Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(DataRow.Item("UPDATEDATE", strVersion)) Then
        lScreen.updatedate = CType(DataRow.Item("UPDATEDATE", strVersion), Date)
        lScreen.updatedateSpecified = True
      End If

      If DataTable.Columns.Contains("INSERTUSER") AndAlso Not IsDBNull(DataRow.Item("INSERTUSER", strVersion)) Then _
        lScreen.insertuser = Trim(DataRow.Item("INSERTUSER", strVersion))

      If DataTable.Columns.Contains("UPDATEUSER") AndAlso Not IsDBNull(DataRow.Item("UPDATEUSER", strVersion)) Then _
        lScreen.updateuser = Trim(DataRow.Item("UPDATEUSER", strVersion))


      ' Runs after all columns are read, so GetDGUNr sees the raw value. In VB a Nothing string
      ' compares equal to "", so a missing or empty borehole number skips the call; any other
      ' value, even one of spaces only, is passed on.
      If lScreen.boreholeno <> ("") Then lScreen.boreholeno = GetDGUNr(lScreen.boreholeno)

      Return lScreen

    Catch ex As Exception
      ' Any failure, including a cast error in a single column, discards the whole record, so
      ' callers must check for Nothing.
      Return Nothing
    End Try

#End If
  End Function

  ''' <summary>
  ''' Same mapping as ScreenRead but for water-level rows, with the same deleted-row version rule,
  ''' DataTable column check, DELTA behaviour and Nothing-on-failure result.
  ''' </summary>
  Public Function WatlevelRead(ByVal DataRow As DataRow) As PCJupiterXLProd.watlevel

    ' With DELTA defined this object is never returned; the function yields Nothing.
    Dim lWatlevel As New PCJupiterXLProd.watlevel

#If Not DELTA Then
    Try

      ' Original is read for deleted rows because their Current version cannot be accessed.
      Dim strVersion As DataRowVersion
      If DataRow.RowState = DataRowState.Deleted Then _
        strVersion = DataRowVersion.Original _
      Else _
        strVersion = DataRowVersion.Current

      ' The intake GUID is read through ToString, so Guid or string storage both yield text.
      If DataTable.Columns.Contains("GUID_INTAKE") AndAlso Not IsDBNull(DataRow.Item("GUID_INTAKE", strVersion)) Then _
        lWatlevel.guidIntake = DataRow.Item("GUID_INTAKE", strVersion).ToString()


      If DataTable.Columns.Contains("BOREHOLEID") AndAlso Not IsDBNull(DataRow.Item("BOREHOLEID", strVersion)) Then
        lWatlevel.boreholeid = CType(DataRow.Item("BOREHOLEID", strVersion), Long)
        lWatlevel.boreholeidSpecified = True
      End If

      If DataTable.Columns.Contains("BOREHOLENO") AndAlso Not IsDBNull(DataRow.Item("BOREHOLENO", strVersion)) Then _
        lWatlevel.boreholeno = CType(DataRow.Item("BOREHOLENO", strVersion), String)

      If DataTable.Columns.Contains("INTAKEID") AndAlso Not IsDBNull(DataRow.Item("INTAKEID", strVersion)) Then
        lWatlevel.intakeid = CType(DataRow.Item("INTAKEID", strVersion), Long)
        lWatlevel.intakeidSpecified = True
      End If

      If DataTable.Columns.Contains("INTAKENO") AndAlso Not IsDBNull(DataRow.Item("INTAKENO", strVersion)) Then
        lWatlevel.intakeno = CType(DataRow.Item("INTAKENO", strVersion), Long)
        lWatlevel.intakenoSpecified = True
      End If

      If DataTable.Columns.Contains("GUID") AndAlso Not IsDBNull(DataRow.Item("GUID", strVersion)) Then _
        lWatlevel.guid = DataRow.Item("GUID", strVersion).ToString()


      If DataTable.Columns.Contains("WATLEVELID") AndAlso Not IsDBNull(DataRow.Item("WATLEVELID", strVersion)) Then
        lWatlevel.watlevelid = CType(DataRow.Item("WATLEVELID", strVersion), Long)
        lWatlevel.watlevelidSpecified = True
      End If

      If DataTable.Columns.Contains("WATLEVELNO") AndAlso Not IsDBNull(DataRow.Item("WATLEVELNO", strVersion)) Then
        lWatlevel.watlevelno = CType(DataRow.Item("WATLEVELNO", strVersion), Long)
        lWatlevel.watlevelnoSpecified = True
      End If

      If DataTable.Columns.Contains("TIMEOFMEAS") AndAlso Not IsDBNull(DataRow.Item("TIMEOFMEAS", strVersion)) Then _
        lWatlevel.timeofmeas = CType(DataRow.Item("TIMEOFMEAS", strVersion), Date)


      If DataTable.Columns.Contains("PROJECT") AndAlso Not IsDBNull(DataRow.Item("PROJECT", strVersion)) Then _
        lWatlevel.project = Trim(DataRow.Item("PROJECT", strVersion))

      ' Measured levels are cast to Double and flagged as Specified, so a DBNull level stays
      ' unflagged rather than being reported as 0.
      If DataTable.Columns.Contains("WATERLEVEL") AndAlso Not IsDBNull(DataRow.Item("WATERLEVEL", strVersion)) Then
        lWatlevel.waterlevel = CType(DataRow.Item("WATERLEVEL", strVersion), Double)
        lWatlevel.waterlevelSpecified = True
      End If

      If DataTable.Columns.Contains("WATLEVGRSU") AndAlso Not IsDBNull(DataRow.Item("WATLEVGRSU", strVersion)) Then
        lWatlevel.watlevgrsu = CType(DataRow.Item("WATLEVGRSU", strVersion), Double)
        lWatlevel.watlevgrsuSpecified = True
      End If

      If DataTable.Columns.Contains("WATLEVMSL") AndAlso Not IsDBNull(DataRow.Item("WATLEVMSL", strVersion)) Then
        lWatlevel.watlevmsl = CType(DataRow.Item("WATLEVMSL", strVersion), Double)
        lWatlevel.watlevmslSpecified = True
      End If

      If DataTable.Columns.Contains("WATLEVMP") AndAlso Not IsDBNull(DataRow.Item("WATLEVMP", strVersion)) Then
        lWatlevel.watlevmp = CType(DataRow.Item("WATLEVMP", strVersion), Double)
        lWatlevel.watlevmpSpecified = True
      End If

      If DataTable.Columns.Contains("HOURSNOPUM") AndAlso Not IsDBNull(DataRow.Item("HOURSNOPUM", strVersion)) Then
        lWatlevel.hoursnopum = CType(DataRow.Item("HOURSNOPUM", strVersion), Double)
        lWatlevel.hoursnopumSpecified = True
      End If

      If DataTable.Columns.Contains("CATEGORY") AndAlso Not IsDBNull(DataRow.Item("CATEGORY", strVersion)) Then _
        lWatlevel.category = Trim(DataRow.Item("CATEGORY", strVersion))

      If DataTable.Columns.Contains("METHOD") AndAlso Not IsDBNull(DataRow.Item("METHOD", strVersion)) Then _
        lWatlevel.method = Trim(DataRow.Item("METHOD", strVersion))

      If DataTable.Columns.Contains("QUALITY") AndAlso Not IsDBNull(DataRow.Item("QUALITY", strVersion)) Then _
        lWatlevel.quality = Trim(DataRow.Item("QUALITY", strVersion))


      If DataTable.Columns.Contains("REFPOINT") AndAlso Not IsDBNull(DataRow.Item("REFPOINT", strVersion)) Then _
        lWatlevel.refpoint = Trim(DataRow.Item("REFPOINT", strVersion))

      ' REMARK, like BOREHOLENO, is cast rather than trimmed, so its surrounding spaces are kept.
      If DataTable.Columns.Contains("REMARK") AndAlso Not IsDBNull(DataRow.Item("REMARK", strVersion)) Then _
        lWatlevel.remark = CType(DataRow.Item("REMARK", strVersion), String)


      If DataTable.Columns.Contains("VERTICAREF") AndAlso Not IsDBNull(DataRow.Item("VERTICAREF", strVersion)) Then _
        lWatlevel.verticaref = Trim(DataRow.Item("VERTICAREF", strVersion))

      If DataTable.Columns.Contains("ATMOSPRESSHPA") AndAlso Not IsDBNull(DataRow.Item("ATMOSPRESSHPA", strVersion)) Then
        lWatlevel.atmospresshpa = CType(DataRow.Item("ATMOSPRESSHPA", strVersion), Double)
        lWatlevel.atmospresshpaSpecified = True
      End If

      If DataTable.Columns.Contains("EXTREMES") AndAlso Not IsDBNull(DataRow.Item("EXTREMES", strVersion)) Then _
        lWatlevel.extremes = Trim(DataRow.Item("EXTREMES", strVersion))

      If DataTable.Columns.Contains("SITUATION") AndAlso Not IsDBNull(DataRow.Item("SITUATION", strVersion)) Then
        lWatlevel.situation = CType(DataRow.Item("SITUATION", strVersion), Long)
        lWatlevel.situationSpecified = True
      End If


      ' The water-level round GUID uses ToString like the other GUID columns.
      If DataTable.Columns.Contains("GUID_WATLEVROUND") AndAlso Not IsDBNull(DataRow.Item("GUID_WATLEVROUND", strVersion)) Then _
        lWatlevel.guidWatlevround = DataRow.Item("GUID_WATLEVROUND", strVersion).ToString()

      If DataTable.Columns.Contains("WATLEVELROUNDNO") AndAlso Not IsDBNull(DataRow.Item("WATLEVELROUNDNO", strVersion)) Then
        lWatlevel.watlevelroundno = CType(DataRow.Item("WATLEVELROUNDNO", strVersion), Long)
        lWatlevel.watlevelroundnoSpecified = True
      End If


      If DataTable.Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(DataRow.Item("INSERTDATE", strVersion)) Then
        lWatlevel.insertdate = CType(DataRow.Item("INSERTDATE", strVersion), Date)
        lWatlevel.insertdateSpecified = True
      End If

      If DataTable.Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(DataRow.Item("UPDATEDATE", strVersion)) Then
        lWatlevel.updatedate = CType(DataRow.Item("UPDATEDATE", strVersion), Date)
        lWatlevel.updatedateSpecified = True
      End If

      If DataTable.Columns.Contains("INSERTUSER") AndAlso Not IsDBNull(DataRow.Item("INSERTUSER", strVersion)) Then _
        lWatlevel.insertuser = Trim(DataRow.Item("INSERTUSER", strVersion))

      If DataTable.Columns.Contains("UPDATEUSER") AndAlso Not IsDBNull(DataRow.Item("UPDATEUSER", strVersion)) Then _
        lWatlevel.updateuser = Trim(DataRow.Item("UPDATEUSER", strVersion))


      If DataTable.Columns.Contains("DATAOWNER") AndAlso Not IsDBNull(DataRow.Item("DATAOWNER", strVersion)) Then _
        lWatlevel.dataowner = Trim(DataRow.Item("DATAOWNER", strVersion))

      ' Done last on the fully read record; a Nothing or empty borehole number compares equal to
      ' "" and is left as it is.
      If lWatlevel.boreholeno <> ("") Then lWatlevel.boreholeno = GetDGUNr(lWatlevel.boreholeno)

      Return lWatlevel

    Catch ex As Exception
      ' Returning Nothing here also covers errors raised by GetDGUNr, since that call sits inside
      ' the Try.
      Return Nothing
    End Try

#End If
  End Function

#End Region


End Class
