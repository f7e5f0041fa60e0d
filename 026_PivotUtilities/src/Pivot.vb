' Turns a flat source DataTable into a crosstab table: each row is one distinct combination of
' row-group values, each P-numbered column is one distinct combination of column-group values, and
' each cell holds one formatted value. Load must run first, because it fills the row-header,
' column-header and value definitions from a metaForm. Create then reads those definitions while
' scanning the source rows, builds PTab and the PivotColumns list, and finally reorders the
' columns by their header text. PivotValueSubstitute renders a cell's text, and GetValue parses
' that text back to a number for min, max and last-value aggregation. Option Compare Text makes
' every string =, <> and default InStr comparison here case-insensitive, which decides how header
' values match.
Option Compare Text

Imports Utilities
Imports MetaDataUtilities2

Public Class Pivot
  Public DSet As DataSet
  Public DTab As DataTable
  Public DRow As DataRow
  ''' <summary>
  ''' Output crosstab built by Create: row-group columns at ordinals 0 to m-1, C000 at m, then one P
  ''' column per distinct column-group combination. Its first rows, one per column header, carry
  ''' header captions and values rather than data.
  ''' </summary>
  Public PTab As DataTable
  ''' <summary>
  ''' Current output row. After the match scan in Create it stays on the matched row, and that is
  ''' where the value is written.
  ''' </summary>
  Public PRow As DataRow
  Public PivotColumns As New List(Of PivotColumnType)
  ''' <summary>
  ''' Current pivot column, reused as the For Each variable in Create so that after an early Exit
  ''' For it still holds the matched column.
  ''' </summary>
  Public PivotColumn As PivotColumnType
  ''' <summary>
  ''' P column names in sorted header order, filled at the end of Create and used to set the final
  ''' column ordinals.
  ''' </summary>
  Public PivotColumnSort() As String
  Public PivotRowHeaders As New List(Of PivotRowHeaderType)
  Public PivotColumnHeaders As New List(Of PivotColumnHeaderType)
  Public PivotValue As PivotValueType
  '
  Private MetaDBTable As metaDBTable
  '

  Public Sub Load(MetaForm As metaForm)
    ' Rebuilds the three definition lists from the form. An exception is only shown in a message
    ' box, which leaves whatever entries were added before it.
    Try
      PivotColumns.Clear()
      PivotRowHeaders.Clear()
      PivotColumnHeaders.Clear()
      '
      Dim RowGroupColumn As String
      Dim RowGroupMetaDBColumn As metaDBColumn
      Dim RowGroupFormat As String
      For I As Integer = 0 To MetaForm.RowGroups.Count - 1
        RowGroupColumn = MetaForm.RowGroups.Item(I)
        RowGroupMetaDBColumn = MetaForm.metaDBTable.MetaDBColumns.Find(metaDBColumn.FindByColumn(RowGroupColumn))
        RowGroupFormat = RowGroupMetaDBColumn.FormatSimple
        If RowGroupMetaDBColumn.DataType = "Date" Then
          ' Date columns without their own format fall back to yyyy.MM.dd via nz, so dates compare
          ' and display by day.
          RowGroupFormat = nz(RowGroupFormat, "yyyy.MM.dd")
        End If
        If MetaForm.RowGroupMasks(I) <> "" Then
          ' A mask takes precedence: with the format cleared, Create builds the header text from
          ' the mask alone.
          RowGroupFormat = ""
        End If
        PivotRowHeaders.Add(New PivotRowHeaderType(RowGroupMetaDBColumn.Column, MetaForm.RowGroupMasks.Item(I), RowGroupMetaDBColumn.Caption, RowGroupMetaDBColumn.DataType, Nothing, MetaForm.RowHeaderWidths.Item(I), False, RowGroupFormat, MetaForm.RowGroupSorts.Item(I)))
      Next I
      '
      Dim ColumnGroupColumn As String
      Dim ColumnGroupMetaDBColumn As metaDBColumn
      Dim ColumnGroupFormat As String
      For I As Integer = 0 To MetaForm.ColumnGroups.Count - 1
        ColumnGroupColumn = MetaForm.ColumnGroups.Item(I)
        ColumnGroupMetaDBColumn = MetaForm.metaDBTable.MetaDBColumns.Find(metaDBColumn.FindByColumn(ColumnGroupColumn))
        ColumnGroupFormat = ColumnGroupMetaDBColumn.FormatSimple
        If ColumnGroupMetaDBColumn.DataType = "Date" Then
          ColumnGroupFormat = nz(ColumnGroupFormat, "yyyy.MM.dd")
        End If
        If MetaForm.ColumnGroupMasks(I) <> "" Then
          ColumnGroupFormat = ""
        End If

        ' Column groups follow the same lookup, date default and mask-over-format rule as row
        ' groups, but carry no width or sort.
        PivotColumnHeaders.Add(New PivotColumnHeaderType(ColumnGroupMetaDBColumn.Column, MetaForm.ColumnGroupMasks.Item(I), ColumnGroupMetaDBColumn.Caption, ColumnGroupMetaDBColumn.DataType, Nothing, False, ColumnGroupFormat))
      Next I
      '
      Dim ValueColumn0 As String
      Dim ValueMetaDBColumn0 As metaDBColumn
      If MetaForm.ValueColumn0 <> "" Then
        ValueColumn0 = MetaForm.ValueColumn0
        ValueMetaDBColumn0 = MetaForm.metaDBTable.MetaDBColumns.Find(metaDBColumn.FindByColumn(ValueColumn0))
        ' Value slots 0 to 4 are checked in turn and each non-empty one overwrites PivotValue, so
        ' the highest-numbered non-empty slot is the one Create uses. For example, with
        ' ValueColumn0 and ValueColumn2 set, column 2 wins.
        PivotValue = New PivotValueType(ValueMetaDBColumn0.Column, ValueMetaDBColumn0.DataType, Nothing, ValueMetaDBColumn0.Width, MetaForm.ValueFormat0, MetaForm.ValueMask0, MetaForm.ValueAggregateFunction0)
      End If
      If MetaForm.ValueColumn1 <> "" Then
        Dim ValueColumn1 As String = MetaForm.ValueColumn1
        Dim ValueMetaDBColumn1 As metaDBColumn = MetaForm.metaDBTable.MetaDBColumns.Find(metaDBColumn.FindByColumn(ValueColumn1))
        PivotValue = New PivotValueType(ValueMetaDBColumn1.Column, ValueMetaDBColumn1.DataType, Nothing, ValueMetaDBColumn1.Width, MetaForm.ValueFormat1, MetaForm.ValueMask1, MetaForm.ValueAggregateFunction1)
      End If
      If MetaForm.ValueColumn2 <> "" Then
        Dim ValueColumn2 As String = MetaForm.ValueColumn2
        Dim ValueMetaDBColumn2 As metaDBColumn = MetaForm.metaDBTable.MetaDBColumns.Find(metaDBColumn.FindByColumn(ValueColumn2))
        PivotValue = New PivotValueType(ValueMetaDBColumn2.Column, ValueMetaDBColumn2.DataType, Nothing, ValueMetaDBColumn2.Width, MetaForm.ValueFormat2, MetaForm.ValueMask2, MetaForm.ValueAggregateFunction2)
      End If
      If MetaForm.ValueColumn3 <> "" Then
        Dim ValueColumn3 As String = MetaForm.ValueColumn3
        Dim ValueMetaDBColumn3 As metaDBColumn = MetaForm.metaDBTable.MetaDBColumns.Find(metaDBColumn.FindByColumn(ValueColumn3))
        PivotValue = New PivotValueType(ValueMetaDBColumn3.Column, ValueMetaDBColumn3.DataType, Nothing, ValueMetaDBColumn3.Width, MetaForm.ValueFormat3, MetaForm.ValueMask3, MetaForm.ValueAggregateFunction3)
      End If
      If MetaForm.ValueColumn4 <> "" Then
        Dim ValueColumn4 As String = MetaForm.ValueColumn4
        Dim ValueMetaDBColumn4 As metaDBColumn = MetaForm.metaDBTable.MetaDBColumns.Find(metaDBColumn.FindByColumn(ValueColumn4))
        PivotValue = New PivotValueType(ValueMetaDBColumn4.Column, ValueMetaDBColumn4.DataType, Nothing, ValueMetaDBColumn4.Width, MetaForm.ValueFormat4, MetaForm.ValueMask4, MetaForm.ValueAggregateFunction4)
      End If
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  ''' <summary>
  ''' Requires Load to have run first. PivotColumns is cleared only by Load, so each Create should
  ''' follow a Load. Afterwards PTab, PRow and PivotColumn hold the result and the last-used row and
  ''' column.
  ''' </summary>
  Public Sub Create(ByVal DTab As DataTable)
    '	The source datatable is structured with RowGroupColumns in column order.  For example, the first Rowgroupcolumn is column 0.  The last one is column n-2 with one preceeding ColumnGroup column and one value column after them at the end.
    '	Create the pivot table as shown below: 
    '     a) RowGroups in 0 to m-1, 
    '     b) ColumnGroup column names in m
    '     c) ColumnGroup values in row m
    '     d) $ in column m+1
    '     e) $ values in row m
    '
    '		Process logic: 
    '   a) Pick up next source row, 
    '   b) search through the rowgroup values in the pivot table to see if the row is there.  
    '      1) If it is, move to next column to see if the columngroup exists. 
    '       i) If it is, put the value in.  
    '       ii) if it isn't, create a new column.  
    '      2) if the RowGroup value is not, create a new row and a new column.
    '
    'Copy the source data record to the pivot data record of the pivot data table based on the following logic:
    '	a) Pick up each source record
    '		i) Create a new pivot record for each row in the pivot table
    '		ii) For each column of the row group fields, copy the source values to the correct pivot column

    'prepare to loop through the source data table
    Dim i, j, v As Integer
    ' Despite its name, True means no existing output row matched and a new one must be created.
    ' False means PRow was left on a matching row.
    Dim RowHeadersMatch As Boolean = False
    ' Same inverted sense as RowHeadersMatch: True means a new P column is needed, False means
    ' PivotColumn holds the matching one.
    Dim ColumnHeadersMatch As Boolean = False
    Dim PivotRowHeaderString As String = ""
    Dim TestString As String = ""
    Dim PivotColumnHeaderString As String = ""
    Dim TestColumnHeaderString As String = ""
    Dim PivotValueString As String = ""
    Try
      Me.DTab = DTab
      'Define PTab
      PTab = New DataTable

      'Add the row column to the PTab
      Dim PivotRowHeader As PivotRowHeaderType
      For Each PivotRowHeader In PivotRowHeaders
        Try
          ' Masked row headers hold substituted text, so their column is a string. Unmasked ones
          ' keep the source column's type.
          If PivotRowHeader.Mask <> "" Then
            PTab.Columns.Add(PivotRowHeader.Column, GetType(System.String))
          Else
            PTab.Columns.Add(PivotRowHeader.Column, DTab.Columns(PivotRowHeader.Column).DataType)
          End If
        Catch ex As Exception

        End Try
        ' The empty Catch above swallows a missing source column or a duplicate name. This
        ' fallback adds a string column only if none of that name exists yet.
        If PTab.Columns.Contains(PivotRowHeader.Column) = False Then
          PTab.Columns.Add(PivotRowHeader.Column, GetType(System.String))
        End If
      Next PivotRowHeader
      PTab.Columns.Add("C000")
      Dim PivotColumnHeader As PivotColumnHeaderType
      For Each PivotColumnHeader In PivotColumnHeaders
        ' One header row is added per column header, in order, so header row j stores the value of
        ' column header j for every P column. For example, with two row headers, a caption Year
        ' lands in row 0, column 2 as Year:.
        PRow = PTab.NewRow
        PTab.Rows.Add(PRow)
        PRow.Item(PivotRowHeaders.Count) = PivotColumnHeader.Caption & ":"
      Next PivotColumnHeader

      'loop through all the rows of the source data table
      For i = 0 To DTab.Rows.Count - 1
        DRow = DTab.Rows(i)
        'Check for row header match in the PTab 
        If i = 0 Then
          RowHeadersMatch = True
        Else
          RowHeadersMatch = True  'Assume a new row is needed until a matching row is found
          ' The scan covers every PTab row, header rows included. A DBNull cell compares as an
          ' empty string.
          For v = 0 To PTab.Rows.Count - 1
            PRow = PTab.Rows(v)
            Dim RowMatched As Boolean = True
            For j = 0 To PivotRowHeaders.Count - 1
              'Check for row header match in the PTab
              If IsDBNull(PRow.Item(j)) Then
                PivotRowHeaderString = ""
              Else
                If PivotRowHeaders(j).Format = "" Then
                  PivotRowHeaderString = PRow.Item(j).ToString
                Else
                  ' The stored cell and the source value are both rendered to text with the
                  ' header's Format so they can compare equal. A formatted or masked cell no
                  ' longer holds the raw source value.
                  PivotRowHeaderString = Format(PRow.Item(j), PivotRowHeaders(j).Format)
                End If
              End If
              If IsDBNull(DRow.Item(PivotRowHeaders(j).Column)) Then
                TestString = ""
              Else
                If PivotRowHeaders.Item(j).Mask <> "" Then
                  TestString = metaMisc.Substitute(PivotRowHeaders(j).Mask, DRow, True, "")
                Else
                  If PivotRowHeaders(j).Format = "" Then
                    TestString = DRow.Item(PivotRowHeaders(j).Column).ToString
                  Else
                    TestString = Format(DRow.Item(PivotRowHeaders(j).Column), PivotRowHeaders(j).Format)
                  End If
                End If
              End If
              ' Any differing header ends the inner loop, so only a row whose every header text
              ' matches is reused.
              If TestString = PivotRowHeaderString Then
              Else
                RowMatched = False
                Exit For
              End If
            Next j
            ' Exit For leaves PRow on the matched row for the value write below.
            If RowMatched = True Then
              RowHeadersMatch = False
              Exit For
            End If
          Next v
        End If
        'Check to see if PivotColumn Is defined.
        If i = 0 Then
          ColumnHeadersMatch = True
        Else
          ColumnHeadersMatch = True   'Assume a new column is needed until a matching column is found
          ' The class field serves as the loop variable, so the matched column survives the Exit
          ' For.
          For Each PivotColumn In PivotColumns
            Dim ColumnMatched As Boolean = True
            For j = 0 To PivotColumnHeaders.Count - 1
              If IsDBNull(DRow.Item(PivotColumnHeaders(j).Column)) Then
                TestColumnHeaderString = ""
              Else
                If PivotColumnHeaders(j).Mask <> "" Then
                  TestColumnHeaderString = metaMisc.Substitute(PivotColumnHeaders.Item(j).Mask, DRow, True, "")
                Else
                  If PivotColumnHeaders(j).Format = "" Then
                    ' Int32 and Int64 headers pass through rpad with widths 6 and 8. The same
                    ' padding is applied when the column is created below, so stored and tested
                    ' strings stay comparable.
                    If DTab.Columns(PivotColumnHeaders(j).Column).DataType Is GetType(System.Int32) Then
                      TestColumnHeaderString = rpad(DRow.Item(PivotColumnHeaders(j).Column).ToString, 6)
                    Else
                      If DTab.Columns(PivotColumnHeaders(j).Column).DataType Is GetType(System.Int64) Then
                        TestColumnHeaderString = rpad(DRow.Item(PivotColumnHeaders(j).Column).ToString, 8)
                      Else
                        TestColumnHeaderString = DRow.Item(PivotColumnHeaders(j).Column).ToString
                      End If
                    End If
                  Else
                    TestColumnHeaderString = Format(DRow.Item(PivotColumnHeaders(j).Column), PivotColumnHeaders(j).Format)
                  End If
                End If
              End If
              ' ColumnHeaderValues(j) was stored when the column was created, in header order.
              If PivotColumn.ColumnHeaderValues(j) = TestColumnHeaderString Then
              Else
                ColumnMatched = False
                Exit For
              End If
            Next j
            If ColumnMatched = True Then
              ColumnHeadersMatch = False
              Exit For
            End If
          Next PivotColumn
        End If
        If ColumnHeadersMatch = True Then  'No columns found, or a new set of column heads
          ' PivotColumnType is a structure, so Column, ColumnIndex and ColumnOrder must be set
          ' before the Add copies it into the list. ColumnHeaderValues is an array and is
          ' therefore shared with the stored copy, which is why it can still be filled after the
          ' Add.
          PivotColumn = New PivotColumnType
          ' Eleven slots, indices 0 to 10, one per column header.
          ReDim PivotColumn.ColumnHeaderValues(10)
          ' Names run P001, P002 and so on; the third new column becomes P003.
          PivotColumn.Column = "P" & Format(PivotColumns.Count + 1, "000")
          ' ColumnIndex is the ordinal the column gets when created. Values are written through it
          ' during the row loop, before any reordering.
          PivotColumn.ColumnIndex = PTab.Columns.Count
          PivotColumn.ColumnOrder = PivotColumns.Count
          PivotColumns.Add(PivotColumn)
          PTab.Columns.Add(PivotColumn.Column)
          For j = 0 To PivotColumnHeaders.Count - 1
            If IsDBNull(DRow.Item(PivotColumnHeaders(j).Column)) Then
              TestString = ""
            Else
              If PivotColumnHeaders(j).Mask <> "" Then
                TestString = metaMisc.Substitute(PivotColumnHeaders.Item(j).Mask, DRow, False, "")
              Else
                If PivotColumnHeaders(j).Format = "" Then
                  If DTab.Columns(PivotColumnHeaders(j).Column).DataType Is GetType(System.Int32) Then
                    TestString = rpad(DRow.Item(PivotColumnHeaders(j).Column).ToString, 6)
                  Else
                    If DTab.Columns(PivotColumnHeaders(j).Column).DataType Is GetType(System.Int64) Then
                      TestString = rpad(DRow.Item(PivotColumnHeaders(j).Column).ToString, 8)
                    Else
                      TestString = DRow.Item(PivotColumnHeaders(j).Column).ToString
                    End If
                  End If
                Else
                  TestString = Format(DRow.Item(PivotColumnHeaders(j).Column), PivotColumnHeaders(j).Format)
                End If
              End If
            End If
            PivotColumn.ColumnHeaderValues(j) = TestString
            ' Header row j receives this new column's header text.
            PTab.Rows(j).Item(PivotColumn.Column) = TestString
          Next j
        End If
        ' For a new output row, unmasked unformatted headers keep the raw source value, while
        ' masked or formatted ones get text. A DBNull header leaves the cell DBNull, which later
        ' compares as an empty string.
        If RowHeadersMatch = True Then
          PRow = PTab.NewRow
          For j = 0 To PivotRowHeaders.Count - 1
            If IsDBNull(DRow.Item(PivotRowHeaders(j).Column)) Then
              TestString = ""
            Else
              If PivotRowHeaders(j).Mask <> "" Then
                PRow.Item(j) = metaMisc.Substitute(PivotRowHeaders.Item(j).Mask, DRow, False, "")
              Else
                If PivotRowHeaders(j).Format = "" Then
                  PRow.Item(j) = DRow.Item(PivotRowHeaders(j).Column)
                Else
                  PRow.Item(j) = Format(DRow.Item(PivotRowHeaders(j).Column), PivotRowHeaders(j).Format)
                End If
              End If
            End If
          Next j
          ' The row is appended after the header rows and earlier data rows, and PRow points at it
          ' for the value write.
          PTab.Rows.Add(PRow)
        End If
        'if a value has been defined for the column(s), then assign it
        If IsDBNull(DRow.Item(PivotValue.Column)) Then
        Else
          ' A DBNull source value leaves the cell unchanged. Otherwise the current cell text is
          ' parsed with GetValue; if it holds no number, the new text is written. If it does: code
          ' 3 replaces it only with a smaller source value (keeping the minimum), 4 only with a
          ' larger one (keeping the maximum), 20 always replaces, and any other code keeps the
          ' first value. For example, cell 7.5 with source 3 under code 3 gets the text for 3.
          Dim dresult As Double
          If GetValue(nz(PRow.Item(PivotColumn.ColumnIndex), ""), dresult) Then
            If PivotValue.AggregateFunction = 3 Then
              If dresult > DRow.Item(PivotValue.Column) Then
                PivotValueString = PivotValueSubstitute(DRow, PivotValue.Column, PivotValue.Format, PivotValue.Mask)
                PRow.Item(PivotColumn.ColumnIndex) = PivotValueString
              End If
            ElseIf PivotValue.AggregateFunction = 4 Then
              If dresult < DRow.Item(PivotValue.Column) Then
                PivotValueString = PivotValueSubstitute(DRow, PivotValue.Column, PivotValue.Format, PivotValue.Mask)
                PRow.Item(PivotColumn.ColumnIndex) = PivotValueString
              End If
            ElseIf PivotValue.AggregateFunction = 20 Then
              PivotValueString = PivotValueSubstitute(DRow, PivotValue.Column, PivotValue.Format, PivotValue.Mask)
              PRow.Item(PivotColumn.ColumnIndex) = PivotValueString
            End If
          Else
            PivotValueString = PivotValueSubstitute(DRow, PivotValue.Column, PivotValue.Format, PivotValue.Mask)
            PRow.Item(PivotColumn.ColumnIndex) = PivotValueString
          End If
        End If
        ' Status colouring is appended to the cell text as a Color= suffix each time a source row
        ' meeting the condition maps to the cell. The first branch whose columns exist decides, so
        ' StatusId takes precedence over the Exceeds columns.
        If DTab.Columns.Contains("StatusId") Then
          If nz(DRow.Item("StatusId"), 0) > 0 Then
            PRow.Item(PivotColumn.ColumnIndex) += " Color=Red"
          End If
        ElseIf DTab.Columns.Contains("ExceedsLimits") AndAlso DTab.Columns.Contains("ExceedsAmberValues") Then
          ' ExceedsLimits above 5 gives red and exactly 5 gives yellow; otherwise any non-zero
          ' ExceedsAmberValues gives yellow. Missing values count as 0.
          If nz(DRow.Item("ExceedsLimits"), 0) > 5 Then
            PRow.Item(PivotColumn.ColumnIndex) += " Color=Red"
          ElseIf nz(DRow.Item("ExceedsLimits"), 0) = 5 Then
            PRow.Item(PivotColumn.ColumnIndex) += " Color=Yellow"
          ElseIf nz(DRow.Item("ExceedsAmberValues"), 0) <> 0 Then
            PRow.Item(PivotColumn.ColumnIndex) += " Color=Yellow"
          End If
        ElseIf DTab.Columns.Contains("ExceedsLimits") Then
          If nz(DRow.Item("ExceedsLimits"), 0) > 5 Then
            PRow.Item(PivotColumn.ColumnIndex) += " Color=Red"
          ElseIf nz(DRow.Item("ExceedsLimits"), 0) = 5 Then
            PRow.Item(PivotColumn.ColumnIndex) += " Color=Yellow"
          End If

        ElseIf DTab.TableName = "PLTCHEMANALYSIS" Then
          ' Only the first limit pair present (waterworks, consumer, pipeline network) is checked.
          ' It applies only to rows whose Purpose text occurs within the listed code string and
          ' whose ATTRIBUTE is DBNull; a missing Purpose becomes -1.
          If DTab.Columns.Contains("WATERWORKS_MIN") AndAlso DTab.Columns.Contains("WATERWORKS_MAX") AndAlso DTab.Columns.Contains("PURPOSE") Then
            'Check for Waterworks
            If InStr("0,1,2,5,27", nz(DRow.Item("Purpose"), -1).ToString()) > 0 AndAlso IsDBNull(DRow.Item("ATTRIBUTE")) Then
              ' An Amount below the minimum or above the maximum turns the cell red. A missing
              ' limit defaults to -9000000000 or 9000000000, which in practice disables that side,
              ' and a missing Amount counts as 0.
              If nz(DRow.Item("Amount"), 0) < nz(DRow.Item("Waterworks_Min"), -9000000000.0) Then
                PRow.Item(PivotColumn.ColumnIndex) += " Color=Red"
              ElseIf nz(DRow.Item("Amount"), 0) > nz(DRow.Item("Waterworks_Max"), 9000000000.0) Then
                PRow.Item(PivotColumn.ColumnIndex) += " Color=Red"
              End If
            End If
          ElseIf DTab.Columns.Contains("CONSUMER_MIN") AndAlso DTab.Columns.Contains("CONSUMER_MAX") AndAlso DTab.Columns.Contains("PURPOSE") Then
            'Check for Consumer
            If InStr("7", nz(DRow.Item("Purpose"), -1).ToString()) > 0 AndAlso IsDBNull(DRow.Item("ATTRIBUTE")) Then
              If nz(DRow.Item("Amount"), 0) < nz(DRow.Item("CONSUMER_MIN"), -9000000000.0) Then
                PRow.Item(PivotColumn.ColumnIndex) += " Color=Red"
              ElseIf nz(DRow.Item("Amount"), 0) > nz(DRow.Item("CONSUMER_MAX"), 9000000000.0) Then
                PRow.Item(PivotColumn.ColumnIndex) += " Color=Red"
              End If
            End If
          ElseIf DTab.Columns.Contains("PIPELINENETWORK_MIN") AndAlso DTab.Columns.Contains("PIPELINENETWORK_MAX") AndAlso DTab.Columns.Contains("PURPOSE") Then
            'Check for Pipeline Network
            If InStr("6", nz(DRow.Item("Purpose"), -1).ToString()) > 0 AndAlso IsDBNull(DRow.Item("ATTRIBUTE")) Then
              If nz(DRow.Item("Amount"), 0) < nz(DRow.Item("PIPELINENETWORK_MIN"), -9000000000.0) Then
                PRow.Item(PivotColumn.ColumnIndex) += " Color=Red"
              ElseIf nz(DRow.Item("Amount"), 0) > nz(DRow.Item("PIPELINENETWORK_MAX"), 9000000000.0) Then
                PRow.Item(PivotColumn.ColumnIndex) += " Color=Red"
              End If
            End If
          End If
        End If
      Next i
      ' ReDim gives Count+1 slots, of which only 0 to Count-1 are filled.
      ReDim PivotColumnSort(PivotColumns.Count)
      i = 0
      ' Columns are ordered by their header texts, with the first header as the primary key.
      ' OrderBy and ThenBy are stable, so ties keep creation order, and with more than six headers
      ' only the first six are used. For example, P001 (2021,B), P002 (2020,Z) and P003 (2021,A)
      ' sort as P002, P003, P001.
      If PivotColumnHeaders.Count = 1 Then
        For Each PivotColumn As PivotColumnType In PivotColumns.OrderBy(Function(PivotColumnType As PivotColumnType) PivotColumnType.ColumnHeaderValues(0))
          PivotColumn.ColumnOrder = i
          PivotColumnSort(i) = PivotColumn.Column
          i += 1
        Next
      ElseIf PivotColumnHeaders.Count = 2 Then
        For Each PivotColumn As PivotColumnType In PivotColumns.OrderBy(Function(PivotColumnType As PivotColumnType) PivotColumnType.ColumnHeaderValues(0)).ThenBy(Function(PivotColumnType As PivotColumnType) PivotColumnType.ColumnHeaderValues(1))
          PivotColumn.ColumnOrder = i
          PivotColumnSort(i) = PivotColumn.Column
          i += 1
        Next
      ElseIf PivotColumnHeaders.Count = 3 Then
        For Each PivotColumn As PivotColumnType In PivotColumns.OrderBy(Function(PivotColumnType As PivotColumnType) PivotColumnType.ColumnHeaderValues(0)).ThenBy(Function(PivotColumnType As PivotColumnType) PivotColumnType.ColumnHeaderValues(1)).ThenBy(Function(PivotColumnType As PivotColumnType) PivotColumnType.ColumnHeaderValues(2))
          PivotColumn.ColumnOrder = i
          PivotColumnSort(i) = PivotColumn.Column
          i += 1
        Next
      ElseIf PivotColumnHeaders.Count = 4 Then
        For Each PivotColumn As PivotColumnType In PivotColumns.OrderBy(Function(PivotColumnType As PivotColumnType) PivotColumnType.ColumnHeaderValues(0)).ThenBy(Function(PivotColumnType As PivotColumnType) PivotColumnType.ColumnHeaderValues(1)).ThenBy(Function(PivotColumnType As PivotColumnType) PivotColumnType.ColumnHeaderValues(2)).ThenBy(Function(PivotColumnType As PivotColumnType) PivotColumnType.ColumnHeaderValues(3))
          PivotColumn.ColumnOrder = i
          PivotColumnSort(i) = PivotColumn.Column
          i += 1
        Next
      ElseIf PivotColumnHeaders.Count = 5 Then
        For Each PivotColumn As PivotColumnType In PivotColumns.OrderBy(Function(PivotColumnType As PivotColumnType) PivotColumnType.ColumnHeaderValues(0)).ThenBy(Function(PivotColumnType As PivotColumnType) PivotColumnType.ColumnHeaderValues(1)).ThenBy(Function(PivotColumnType As PivotColumnType) PivotColumnType.ColumnHeaderValues(2)).ThenBy(Function(PivotColumnType As PivotColumnType) PivotColumnType.ColumnHeaderValues(3)).ThenBy(Function(PivotColumnType As PivotColumnType) PivotColumnType.ColumnHeaderValues(4))
          PivotColumn.ColumnOrder = i
          PivotColumnSort(i) = PivotColumn.Column
          i += 1
        Next
      ElseIf PivotColumnHeaders.Count >= 6 Then
        For Each PivotColumn As PivotColumnType In PivotColumns.OrderBy(Function(PivotColumnType As PivotColumnType) PivotColumnType.ColumnHeaderValues(0)).ThenBy(Function(PivotColumnType As PivotColumnType) PivotColumnType.ColumnHeaderValues(1)).ThenBy(Function(PivotColumnType As PivotColumnType) PivotColumnType.ColumnHeaderValues(2)).ThenBy(Function(PivotColumnType As PivotColumnType) PivotColumnType.ColumnHeaderValues(3)).ThenBy(Function(PivotColumnType As PivotColumnType) PivotColumnType.ColumnHeaderValues(4)).ThenBy(Function(PivotColumnType As PivotColumnType) PivotColumnType.ColumnHeaderValues(5))
          PivotColumn.ColumnOrder = i
          PivotColumnSort(i) = PivotColumn.Column
          i += 1
        Next
      End If

      For i = 0 To PivotColumns.Count - 1
        ' Moves the sorted columns to ordinals m+1 onward, just after C000; with two row headers,
        ' the first sorted column lands at ordinal 3. ColumnIndex keeps the creation ordinal.
        PTab.Columns(PivotColumnSort(i)).SetOrdinal(PivotRowHeaders.Count + i + 1)
      Next i
    Catch ex As Exception
      ' Any failure is only shown in a message box, and PTab keeps whatever was built up to that
      ' point.
      MsgBox(ex.ToString)
    End Try
  End Sub
  '
  Private Function PivotValueSubstitute(ByVal DRow As DataRow, ByVal Column As String, ByVal FormatString As String, ByVal Mask As String) As String
    ' Builds a cell's text from the value mask. It starts from Mask (by default &[Column]), fills
    ' in the value column, then one Attribute placeholder, then any remaining & or @ fields from
    ' the row, and finally trims. Any exception yields an empty string.
    Try
      PivotValueSubstitute = Mask
      If IsNothing(DRow) Then
        PivotValueSubstitute = ""
        Exit Function
      End If
      Dim DTab As DataTable = DRow.Table   'Added for Substitute Mask
      '
      Dim Value As Object
      Dim StringValue As String
      Value = DRow.Item(Column)
      If IsDBNull(Value) Then
        StringValue = ""
      Else
        ' The value is formatted once and used for every spelling of its placeholder: &Name,
        ' &[Name], @Name and @[Name].
        If FormatString <> "" Then
          StringValue = Format(Value, FormatString)
        Else
          StringValue = Value.ToString
        End If
      End If
      change(PivotValueSubstitute, "&" & Column, StringValue)
      change(PivotValueSubstitute, "&[" & Column & "]", StringValue)
      change(PivotValueSubstitute, "@" & Column, StringValue)
      change(PivotValueSubstitute, "@[" & Column & "]", StringValue)
      ' Only the first Attribute spelling found is filled in. A row without an Attribute column
      ' throws here, so the Catch returns an empty string.
      If InStr(PivotValueSubstitute, "&Attribute", CompareMethod.Text) > 0 Then
        change(PivotValueSubstitute, "&Attribute", nz(DRow.Item("Attribute"), ""))
      ElseIf InStr(PivotValueSubstitute, "@Attribute", CompareMethod.Text) > 0 Then
        change(PivotValueSubstitute, "@Attribute", nz(DRow.Item("Attribute"), ""))
      ElseIf InStr(PivotValueSubstitute, "&[Attribute]", CompareMethod.Text) > 0 Then
        change(PivotValueSubstitute, "&[Attribute]", nz(DRow.Item("Attribute"), ""))
      ElseIf InStr(PivotValueSubstitute, "@[Attribute]", CompareMethod.Text) > 0 Then
        change(PivotValueSubstitute, "@[Attribute]", nz(DRow.Item("Attribute"), ""))
      End If

      ' Any placeholder still left is handed to metaMisc.Substitute together with the whole row.
      If InStr(PivotValueSubstitute, "&", CompareMethod.Text) > 0 OrElse InStr(PivotValueSubstitute, "@", CompareMethod.Text) > 0 Then
        PivotValueSubstitute = metaMisc.Substitute(PivotValueSubstitute, DRow, True, "")   'Added for Substitute Mask
      End If

      ' Trailing dashes and spaces are stripped repeatedly, so 12.5 - - becomes 12.5.
      PivotValueSubstitute = Trim(PivotValueSubstitute)
      While Right(PivotValueSubstitute, 1) = "-"
        PivotValueSubstitute = Mid(PivotValueSubstitute, 1, PivotValueSubstitute.Length - 1)
        PivotValueSubstitute = Trim(PivotValueSubstitute)
      End While

    Catch ex As Exception
      MsgBox(ex.ToString)
      PivotValueSubstitute = ""
    End Try
  End Function
  ''' <summary>
  ''' Extracts a number from cell text by keeping digits and minus signs, turning every comma or
  ''' period into a period, and dropping everything else, then parsing with Val, which stops at the
  ''' first character it cannot use. For example, -3,5 Color=Red gives -3.5, and 1.234,5 becomes
  ''' 1.234.5, which yields 1.234. Empty text, or text with none of those characters, returns False
  ''' and leaves v unchanged; a lone minus parses as 0 and returns True.
  ''' </summary>
  Private Function GetValue(ByVal vstrg As String, ByRef v As Double) As Boolean
    Dim istrg As String = ""
    If vstrg = "" Then Return False
    '
    For i As Integer = 0 To vstrg.Length - 1
      If vstrg.Chars(i) = "-" Then
        istrg &= vstrg.Chars(i)
      ElseIf vstrg.Chars(i) = "," OrElse vstrg.Chars(i) = "." Then
        istrg &= "."
      ElseIf IsNumeric(vstrg.Chars(i)) Then
        istrg &= vstrg.Chars(i)
      End If
    Next i
    If istrg <> "" Then
      v = Val(istrg)
      Return True
    End If
    Return False
  End Function
  '
  Public Structure PivotRowHeaderType
    ''' <summary>
    ''' One row-group definition from Load. Format is empty whenever Mask is set.
    ''' </summary>
    Public Column As String
    Public Mask As String
    Public Caption As String
    Public DataType As String
    Public StyleId As Guid
    Public Width As Single
    Public ShowDuplicates As Boolean
    Public Format As String
    Public Sort As Integer
    Public Sub New(ByVal Column As String, ByVal Mask As String, ByVal Caption As String, ByVal DataType As String, ByVal StyleId As Guid, ByVal Width As Single, ByVal ShowDuplicates As Boolean, ByVal Format As String, ByVal Sort As Integer)
      Me.Column = Column
      Me.Mask = Mask
      Me.Caption = Caption
      Me.DataType = DataType
      Me.StyleId = StyleId
      Me.Width = Width
      Me.ShowDuplicates = ShowDuplicates
      Me.Format = Format
      Me.Sort = Sort
    End Sub
  End Structure
  ''' <summary>
  ''' One column-group definition from Load, following the same mask-over-format rule as row
  ''' headers.
  ''' </summary>
  Public Structure PivotColumnHeaderType
    Public Column As String
    Public Mask As String
    Public Caption As String
    Public DataType As String
    Public StyleId As Guid
    Public ShowDuplicates As Boolean
    Public Format As String
    Public Sub New(ByVal Column As String, ByVal Mask As String, ByVal Caption As String, ByVal DataType As String, ByVal StyleId As Guid, ByVal ShowDuplicates As Boolean, ByVal Format As String)
      Me.Column = Column
      Me.Mask = Mask
      Me.Caption = Caption
      Me.DataType = DataType
      Me.StyleId = StyleId
      Me.ShowDuplicates = ShowDuplicates
      Me.Format = Format
    End Sub
  End Structure
  Public Structure PivotValueType
    Public Column As String
    Public DataType As String
    Public StyleId As Guid
    Public Width As Single
    Public Format As String
    Public Mask As String
    Public AggregateFunction As Integer
    Public Sub New(ByVal Column As String, ByVal DataType As String, ByVal StyleId As Guid, ByVal Width As Single, _
                   ByVal Format As String, ByVal Mask As String, ByVal AggregateFunction As Integer)
      Me.Column = Column
      Me.DataType = DataType
      Me.StyleId = StyleId
      Me.Width = Width
      Me.Format = Format
      ' When no mask is given, nz supplies &[Column], so the cell shows just the formatted value.
      Me.Mask = nz(Mask, "&[" & Column & "]")
      Me.AggregateFunction = AggregateFunction
    End Sub
  End Structure
  ''' <summary>
  ''' One output P column. ColumnHeaderValues(j) holds the text for column header j, Column is its P
  ''' name, ColumnIndex is its ordinal at creation, and ColumnOrder starts as its creation index.
  ''' </summary>
  Public Structure PivotColumnType
    Public ColumnHeaderValues() As String
    Public Column As String
    Public ColumnIndex As Integer
    Public ColumnOrder As Integer
  End Structure

End Class
