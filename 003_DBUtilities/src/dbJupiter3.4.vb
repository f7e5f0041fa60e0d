' Each function here turns one ADO.NET DataRow into a new PCJupiterXLProd record object by copying
' the columns it recognises. All five follow the same path: pick the row version to read, copy
' each known column that is present and not DBNull, set the matching Specified flag for numeric
' and date fields, then return the object. Any failure during conversion returns Nothing instead.
' Option Compare Text makes string comparisons in this file case-insensitive; the only one is the
' empty check on the borehole number.
Option Compare Text

Imports LogUtilities

Partial Public Class dbJupiter3

	''' <summary>
	''' Builds a localityborhole from the row and, as its last step, normalises the borehole number
	''' through Utilities.Strings.GetDGUNr. Returns Nothing if any column conversion throws, so
	''' callers must test the result before using it.
	''' </summary>
	Public Function LocalityborholeRead(ByVal DataRow As DataRow) As PCJupiterXLProd.localityborhole
		Dim localityborhole As New PCJupiterXLProd.localityborhole

		Try
			' A deleted row raises an exception when its Current version is read, so its Original
			' values are used instead. This lets a deleted row still be turned into an object, for
			' example to report what was removed.
			Dim version As DataRowVersion

			If DataRow.RowState = DataRowState.Deleted Then
				version = DataRowVersion.Original
			Else
				version = DataRowVersion.Current
			End If

			With DataRow

				' Each block checks the column name against DataTable and the value against DBNull
				' before reading. A missing column or a null value leaves the field at its
				' default, Nothing for strings, 0 for Long and the default Date for dates.
				If DataTable.Columns.Contains("GUID_LOCALITY") Then
					If Not IsDBNull(.Item("GUID_LOCALITY", version)) Then localityborhole.guidLocality = .Item("GUID_LOCALITY", version).ToString
				End If
				If DataTable.Columns.Contains("LOCALITYID") Then
					If Not IsDBNull(.Item("LOCALITYID", version)) Then
						' CLng accepts numeric or numeric-string cells and rounds fractions to the
						' nearest even number, so 2.5 becomes 2. A value outside the Long range
						' throws, and the Catch below then returns Nothing for the whole row.
						localityborhole.localityid = CLng(.Item("LOCALITYID", version))
						' The Specified flag is set only when a real value was copied. This lets a
						' stored 0 be told apart from a column that was absent or null, since both
						' leave localityid at 0.
						localityborhole.localityidSpecified = True
					End If
				End If

				If DataTable.Columns.Contains("GUID") Then
					If Not IsDBNull(.Item("GUID", version)) Then localityborhole.guid = .Item("GUID", version).ToString
				End If
				If DataTable.Columns.Contains("GUID_BOREHOLE") Then
					If Not IsDBNull(.Item("GUID_BOREHOLE", version)) Then localityborhole.guidBorehole = .Item("GUID_BOREHOLE", version).ToString
				End If
				If DataTable.Columns.Contains("BOREHOLEID") Then
					If Not IsDBNull(.Item("BOREHOLEID", version)) Then
						localityborhole.boreholeid = CLng(.Item("BOREHOLEID", version))
						localityborhole.boreholeidSpecified = True
					End If
				End If
				If DataTable.Columns.Contains("BOREHOLENO") Then
					' The borehole number is not trimmed here. Its only change is the GetDGUNr
					' normalisation applied after all columns are read.
					If Not IsDBNull(.Item("BOREHOLENO", version)) Then localityborhole.boreholeno = CStr(.Item("BOREHOLENO", version))
				End If

				If DataTable.Columns.Contains("INSERTDATE") Then
					If Not IsDBNull(.Item("INSERTDATE", version)) Then
						localityborhole.insertdate = CDate(.Item("INSERTDATE", version))
						localityborhole.insertdateSpecified = True
					End If
				End If
				If DataTable.Columns.Contains("UPDATEDATE") Then
					If Not IsDBNull(.Item("UPDATEDATE", version)) Then
						localityborhole.updatedate = CDate(.Item("UPDATEDATE", version))
						localityborhole.updatedateSpecified = True
					End If
				End If
				If DataTable.Columns.Contains("INSERTUSER") Then
					' Trim removes leading and trailing spaces from the user names, such as
					' padding in fixed-width CHAR columns.
					If Not IsDBNull(.Item("INSERTUSER", version)) Then localityborhole.insertuser = Trim(CStr(.Item("INSERTUSER", version)))
				End If
				If DataTable.Columns.Contains("UPDATEUSER") Then
					If Not IsDBNull(.Item("UPDATEUSER", version)) Then localityborhole.updateuser = Trim(CStr(.Item("UPDATEUSER", version)))
				End If
				' In VB a Nothing string is equal to "", so this check skips both a missing
				' BOREHOLENO and an empty one. GetDGUNr is called only when there is text to
				' normalise.
				If localityborhole.boreholeno <> "" Then
					localityborhole.boreholeno = Utilities.Strings.GetDGUNr(localityborhole.boreholeno)
				End If
			End With

			Return localityborhole

		Catch ex As Exception
			' The exception is swallowed and the partly filled object is discarded. A bad value in
			' any single column therefore loses the whole record, not just that field.
			Return Nothing
		End Try

	End Function
	''' <summary>
	''' Builds a localityplant record. It uses the same row-version choice, presence and null
	''' checks, and Nothing-on-failure rule as LocalityborholeRead, but applies no post-processing.
	''' </summary>
	Public Function LocalityplantRead(ByVal DataRow As DataRow) As PCJupiterXLProd.localityplant
		Dim localityplant As New PCJupiterXLProd.localityplant

		Try
			Dim version As DataRowVersion

			If DataRow.RowState = DataRowState.Deleted Then
				version = DataRowVersion.Original
			Else
				version = DataRowVersion.Current
			End If

			With DataRow

				If DataTable.Columns.Contains("GUID_LOCALITY") Then
					If Not IsDBNull(.Item("GUID_LOCALITY", version)) Then localityplant.guidLocality = .Item("GUID_LOCALITY", version).ToString
				End If
				If DataTable.Columns.Contains("LOCALITYID") Then
					If Not IsDBNull(.Item("LOCALITYID", version)) Then
						localityplant.localityid = CLng(.Item("LOCALITYID", version))
						localityplant.localityidSpecified = True
					End If
				End If

				If DataTable.Columns.Contains("GUID") Then
					If Not IsDBNull(.Item("GUID", version)) Then localityplant.guid = .Item("GUID", version).ToString
				End If
				' GUID columns are copied with ToString, so either a Guid-typed or a string-typed
				' column produces the same text form.
				If DataTable.Columns.Contains("GUID_DRWPLANT") Then
					If Not IsDBNull(.Item("GUID_DRWPLANT", version)) Then localityplant.guidDrwplant = .Item("GUID_DRWPLANT", version).ToString
				End If
				If DataTable.Columns.Contains("PLANTID") Then
					If Not IsDBNull(.Item("PLANTID", version)) Then
						localityplant.plantid = CLng(.Item("PLANTID", version))
						localityplant.plantidSpecified = True
					End If
				End If

				If DataTable.Columns.Contains("INSERTDATE") Then
					If Not IsDBNull(.Item("INSERTDATE", version)) Then
						localityplant.insertdate = CDate(.Item("INSERTDATE", version))
						localityplant.insertdateSpecified = True
					End If
				End If
				If DataTable.Columns.Contains("UPDATEDATE") Then
					If Not IsDBNull(.Item("UPDATEDATE", version)) Then
						localityplant.updatedate = CDate(.Item("UPDATEDATE", version))
						localityplant.updatedateSpecified = True
					End If
				End If
				If DataTable.Columns.Contains("INSERTUSER") Then
					If Not IsDBNull(.Item("INSERTUSER", version)) Then localityplant.insertuser = Trim(CStr(.Item("INSERTUSER", version)))
				End If
				If DataTable.Columns.Contains("UPDATEUSER") Then
					If Not IsDBNull(.Item("UPDATEUSER", version)) Then localityplant.updateuser = Trim(CStr(.Item("UPDATEUSER", version)))
				End If
			End With

			Return localityplant

		Catch ex As Exception
			Return Nothing
		End Try

	End Function

	''' <summary>
	''' Builds a localitysamplesite record. It uses the same rules as the other readers, with
	''' SAMPLESITEID as the only key beyond the locality link that carries a Specified flag.
	''' </summary>
	Public Function LocalitysamplesiteRead(ByVal DataRow As DataRow) As PCJupiterXLProd.localitysamplesite
		Dim localitysamplesite As New PCJupiterXLProd.localitysamplesite

		Try
			Dim version As DataRowVersion

			If DataRow.RowState = DataRowState.Deleted Then
				version = DataRowVersion.Original
			Else
				version = DataRowVersion.Current
			End If

			With DataRow

				If DataTable.Columns.Contains("GUID_LOCALITY") Then
					If Not IsDBNull(.Item("GUID_LOCALITY", version)) Then localitysamplesite.guidLocality = .Item("GUID_LOCALITY", version).ToString
				End If
				If DataTable.Columns.Contains("LOCALITYID") Then
					If Not IsDBNull(.Item("LOCALITYID", version)) Then
						localitysamplesite.localityid = CLng(.Item("LOCALITYID", version))
						localitysamplesite.localityidSpecified = True
					End If
				End If

				If DataTable.Columns.Contains("GUID") Then
					If Not IsDBNull(.Item("GUID", version)) Then localitysamplesite.guid = .Item("GUID", version).ToString
				End If
				' If GUID_SAMPLESITE is null or absent, guidSamplesite stays Nothing even when
				' SAMPLESITEID is filled. The two links are copied independently.
				If DataTable.Columns.Contains("GUID_SAMPLESITE") Then
					If Not IsDBNull(.Item("GUID_SAMPLESITE", version)) Then localitysamplesite.guidSamplesite = .Item("GUID_SAMPLESITE", version).ToString
				End If
				If DataTable.Columns.Contains("SAMPLESITEID") Then
					If Not IsDBNull(.Item("SAMPLESITEID", version)) Then
						localitysamplesite.samplesiteid = CLng(.Item("SAMPLESITEID", version))
						localitysamplesite.samplesiteidSpecified = True
					End If
				End If

				If DataTable.Columns.Contains("INSERTDATE") Then
					If Not IsDBNull(.Item("INSERTDATE", version)) Then
						localitysamplesite.insertdate = CDate(.Item("INSERTDATE", version))
						localitysamplesite.insertdateSpecified = True
					End If
				End If
				If DataTable.Columns.Contains("UPDATEDATE") Then
					If Not IsDBNull(.Item("UPDATEDATE", version)) Then
						localitysamplesite.updatedate = CDate(.Item("UPDATEDATE", version))
						localitysamplesite.updatedateSpecified = True
					End If
				End If
				If DataTable.Columns.Contains("INSERTUSER") Then
					If Not IsDBNull(.Item("INSERTUSER", version)) Then localitysamplesite.insertuser = Trim(CStr(.Item("INSERTUSER", version)))
				End If
				If DataTable.Columns.Contains("UPDATEUSER") Then
					If Not IsDBNull(.Item("UPDATEUSER", version)) Then localitysamplesite.updateuser = Trim(CStr(.Item("UPDATEUSER", version)))
				End If
			End With

			Return localitysamplesite

		Catch ex As Exception
			Return Nothing
		End Try

	End Function

	''' <summary>
	''' Builds a localitygeotechdoc record, which adds the document type, document text, name and
	''' comments to the usual locality link and audit fields.
	''' </summary>
	Public Function LocalityGeotechdocRead(ByVal DataRow As DataRow) As PCJupiterXLProd.localitygeotechdoc
		Dim localitygeotechdoc As New PCJupiterXLProd.localitygeotechdoc

		Try
			Dim version As DataRowVersion

			If DataRow.RowState = DataRowState.Deleted Then
				version = DataRowVersion.Original
			Else
				version = DataRowVersion.Current
			End If

			With DataRow

				If DataTable.Columns.Contains("GUID_LOCALITY") Then
					If Not IsDBNull(.Item("GUID_LOCALITY", version)) Then localitygeotechdoc.guidLocality = .Item("GUID_LOCALITY", version).ToString
				End If
				If DataTable.Columns.Contains("LOCALITYID") Then
					If Not IsDBNull(.Item("LOCALITYID", version)) Then
						localitygeotechdoc.localityid = CLng(.Item("LOCALITYID", version))
						localitygeotechdoc.localityidSpecified = True
					End If
				End If

				If DataTable.Columns.Contains("GUID") Then
					If Not IsDBNull(.Item("GUID", version)) Then localitygeotechdoc.guid = .Item("GUID", version).ToString
				End If
				If DataTable.Columns.Contains("DOCID") Then
					If Not IsDBNull(.Item("DOCID", version)) Then
						localitygeotechdoc.docid = CLng(.Item("DOCID", version))
						localitygeotechdoc.docidSpecified = True
					End If
				End If
				' DOCUMENT_TYPE, DOCUMENT and DOCUMENT_NAME are trimmed. A value made only of
				' spaces therefore becomes an empty string rather than Nothing.
				If DataTable.Columns.Contains("DOCUMENT_TYPE") Then
					If Not IsDBNull(.Item("DOCUMENT_TYPE", version)) Then localitygeotechdoc.documentType = Trim(CStr(.Item("DOCUMENT_TYPE", version)))
				End If
				If DataTable.Columns.Contains("DOCUMENT") Then
					If Not IsDBNull(.Item("DOCUMENT", version)) Then localitygeotechdoc.document = Trim(CStr(.Item("DOCUMENT", version)))
				End If
				If DataTable.Columns.Contains("DOCUMENT_NAME") Then
					If Not IsDBNull(.Item("DOCUMENT_NAME", version)) Then localitygeotechdoc.documentName = Trim(CStr(.Item("DOCUMENT_NAME", version)))
				End If
				If DataTable.Columns.Contains("COMMENTS") Then
					' COMMENTS is the one text field copied without Trim, so any leading or
					' trailing whitespace in the stored comment is kept as is.
					If Not IsDBNull(.Item("COMMENTS", version)) Then localitygeotechdoc.comments = CStr(.Item("COMMENTS", version))
				End If

				' CDate accepts Date cells and date strings parsed with the current culture. An
				' unparseable string throws, which sends the whole row to the Catch.
				If DataTable.Columns.Contains("INSERTDATE") Then
					If Not IsDBNull(.Item("INSERTDATE", version)) Then
						localitygeotechdoc.insertdate = CDate(.Item("INSERTDATE", version))
						localitygeotechdoc.insertdateSpecified = True
					End If
				End If
				If DataTable.Columns.Contains("INSERTUSER") Then
					If Not IsDBNull(.Item("INSERTUSER", version)) Then localitygeotechdoc.insertuser = Trim(CStr(.Item("INSERTUSER", version)))
				End If
				If DataTable.Columns.Contains("UPDATEDATE") Then
					If Not IsDBNull(.Item("UPDATEDATE", version)) Then
						localitygeotechdoc.updatedate = CDate(.Item("UPDATEDATE", version))
						localitygeotechdoc.updatedateSpecified = True
					End If
				End If
				If DataTable.Columns.Contains("UPDATEUSER") Then
					If Not IsDBNull(.Item("UPDATEUSER", version)) Then localitygeotechdoc.updateuser = Trim(CStr(.Item("UPDATEUSER", version)))
				End If
			End With

			Return localitygeotechdoc

		Catch ex As Exception
			Return Nothing
		End Try

	End Function

	''' <summary>
	''' Builds a projectphase record, which adds the phase id, two text identifiers and a start and
	''' end date to the locality link and audit fields.
	''' </summary>
	Public Function ProjectphaseRead(ByVal DataRow As DataRow) As PCJupiterXLProd.projectphase
		Dim projectphase As New PCJupiterXLProd.projectphase

		Try
			Dim version As DataRowVersion

			If DataRow.RowState = DataRowState.Deleted Then
				version = DataRowVersion.Original
			Else
				version = DataRowVersion.Current
			End If

			With DataRow

				If DataTable.Columns.Contains("GUID_LOCALITY") Then
					If Not IsDBNull(.Item("GUID_LOCALITY", version)) Then projectphase.guidLocality = .Item("GUID_LOCALITY", version).ToString
				End If
				If DataTable.Columns.Contains("LOCALITYID") Then
					If Not IsDBNull(.Item("LOCALITYID", version)) Then
						projectphase.localityid = CLng(.Item("LOCALITYID", version))
						projectphase.localityidSpecified = True
					End If
				End If

				If DataTable.Columns.Contains("GUID") Then
					If Not IsDBNull(.Item("GUID", version)) Then projectphase.guid = .Item("GUID", version).ToString
				End If
				If DataTable.Columns.Contains("PROJECTPHASEID") Then
					If Not IsDBNull(.Item("PROJECTPHASEID", version)) Then
						projectphase.projectphaseid = CLng(.Item("PROJECTPHASEID", version))
						projectphase.projectphaseidSpecified = True
					End If
				End If
				' PROJECTPHASEIDSYS and PROJECTPHASEIDENT are trimmed text, unlike the numeric
				' PROJECTPHASEID above, which goes through CLng and gets a Specified flag.
				If DataTable.Columns.Contains("PROJECTPHASEIDSYS") Then
					If Not IsDBNull(.Item("PROJECTPHASEIDSYS", version)) Then projectphase.projectphaseidsys = Trim(CStr(.Item("PROJECTPHASEIDSYS", version)))
				End If
				If DataTable.Columns.Contains("PROJECTPHASEIDENT") Then
					If Not IsDBNull(.Item("PROJECTPHASEIDENT", version)) Then projectphase.projectphaseident = Trim(CStr(.Item("PROJECTPHASEIDENT", version)))
				End If
				' The start and end dates are copied independently, each with its own Specified
				' flag. A phase with only a start date gets projectstartSpecified True and leaves
				' projectendSpecified False.
				If DataTable.Columns.Contains("PROJECTSTART") Then
					If Not IsDBNull(.Item("PROJECTSTART", version)) Then
						projectphase.projectstart = CDate(.Item("PROJECTSTART", version))
						projectphase.projectstartSpecified = True
					End If
				End If
				If DataTable.Columns.Contains("PROJECTEND") Then
					If Not IsDBNull(.Item("PROJECTEND", version)) Then
						projectphase.projectend = CDate(.Item("PROJECTEND", version))
						projectphase.projectendSpecified = True
					End If
				End If

				If DataTable.Columns.Contains("INSERTDATE") Then
					If Not IsDBNull(.Item("INSERTDATE", version)) Then
						projectphase.insertdate = CDate(.Item("INSERTDATE", version))
						projectphase.insertdateSpecified = True
					End If
				End If
				If DataTable.Columns.Contains("UPDATEDATE") Then
					If Not IsDBNull(.Item("UPDATEDATE", version)) Then
						projectphase.updatedate = CDate(.Item("UPDATEDATE", version))
						projectphase.updatedateSpecified = True
					End If
				End If
				If DataTable.Columns.Contains("INSERTUSER") Then
					If Not IsDBNull(.Item("INSERTUSER", version)) Then projectphase.insertuser = Trim(CStr(.Item("INSERTUSER", version)))
				End If
				If DataTable.Columns.Contains("UPDATEUSER") Then
					If Not IsDBNull(.Item("UPDATEUSER", version)) Then projectphase.updateuser = Trim(CStr(.Item("UPDATEUSER", version)))
				End If
			End With

			Return projectphase

		Catch ex As Exception
			' As in every reader here, a conversion error yields Nothing instead of a partly
			' filled projectphase.
			Return Nothing
		End Try

	End Function

End Class
