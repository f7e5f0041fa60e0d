' Wraps one row of ReportBlocksTab, plus the reference row held by the base class, as editable
' properties. The constructors either build fresh rows or read existing ones. Load pulls values
' and child rows out of a row. UpdateRow pushes the property values back into both rows, and Save
' then hands the whole dataset to Report.ReportDataSet.Save. Errors appear in a message box and
' are not rethrown, so callers may get a partly filled object or Nothing.
Imports Utilities.Strings

Public Class ReportBlock
    Inherits ReportBlockReference

    Property DBFormat As String
    Property Sequence As Integer
    Property BlockName As String
    Property Description As String
    Property Locked As Boolean

    Public DataRow As DataRow
    Public ReportTables As New List(Of ReportTable)

#Region " Initialization "

    Sub New()
    End Sub

    ''' <summary>
    ''' Creates fresh block and reference rows. Load on the empty row first gives every property its
    ''' default. The keys are then set and written, so both rows enter their tables already sharing
    ''' one BlockId, with a new ReportBlockId on the reference row.
    ''' </summary>
    Sub New(Report As Report)       ' New Row

        Try

            Me.Report = Report

            DataRow = Me.Report.ReportDataSet.ReportBlocksTab.NewRow
            RRow = Me.Report.ReportDataSet.ReportBlockReferencesTab.NewRow

            Load(DataRow)

            DBFormat = Me.Report.DBFormat
            BlockId = Guid.NewGuid
            Sequence = 0
            BlockName = "New Block"

            ReportId = Me.Report.ReportId
            ReportBlockId = Guid.NewGuid

            UpdateRow()

            Me.Report.ReportDataSet.ReportBlocksTab.Rows.Add(DataRow)
            Me.Report.ReportDataSet.ReportBlockReferencesTab.Rows.Add(RRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Sub New(Report As Report, DataRow As DataRow)

        Try
            Me.Report = Report
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Sub Load(DataRow As DataRow)

        Try

            Dim RRow As DataRow


            Me.DataRow = DataRow

            DBFormat = nz(DataRow("DBFormat"), "")
            BlockId = nz(DataRow("BlockId"), Guid.Empty)
            Sequence = nz(DataRow("Sequence"), -999)
            BlockName = nz(DataRow("BlockName"), "")
            Description = nz(DataRow("Description"), "")
            Locked = nz(DataRow("Locked"), False)

            ' Each reference child row is loaded in turn into the same fields, so with several of
            ' them RRow and the reference properties end up holding the last one.
            For Each RRow In DataRow.GetChildRows("ReportBlockReferences2")
                LoadReference(RRow)
            Next

            ' ReportTables is appended to and never cleared here, and each ReportTable is given
            ' this block as its parent.
            For Each TableRow In DataRow.GetChildRows("ReportBlockTables")
                ReportTables.Add(New ReportTable(Me, TableRow))
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Sub UpdateRow()

        Try
            DataRow("DBFormat") = nulv(DBFormat, "")
            DataRow("BlockId") = nulv(BlockId, Guid.Empty)
            DataRow("Sequence") = nulv(Sequence, -999)
            DataRow("BlockName") = nulv(BlockName, "")
            DataRow("Description") = nulv(Description, "")
            DataRow("Locked") = Locked

            UpdateReferenceRow()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

#End Region

    Public Function Copy() As ReportBlock

        Dim CallName As String = ""

        Try

            Copy = New ReportBlock(Report)
            ' ItemArray copies every column, BlockId included, into the row only. The new BlockId
            ' and name are set on the object and reach the row at the next UpdateRow, such as the
            ' one in Save. The name starts from the constructor's value, giving "New Block Copy".
            Copy.DataRow.ItemArray = DataRow.ItemArray
            Copy.BlockId = Guid.NewGuid
            Copy.BlockName = Copy.BlockName & " Copy"

            Return Copy

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try

    End Function

    Public Sub Delete()

        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Sub Save()
        UpdateRow()
        UpdateReferenceRow()
        Report.ReportDataSet.Save()
    End Sub

End Class
