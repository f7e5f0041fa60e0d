' Holds one condition of a report table (test column and values, condition type, and cell and row
' colors) and keeps it in step with a row of the report data set's ReportConditionsTab. A new
' condition is made from a ReportTable alone, which creates and adds a fresh row; an existing row
' is wrapped with the two-argument constructor. Load copies every column into the public fields,
' UpdateRow copies them back into the same row, and Save runs UpdateRow before saving the whole
' data set. Colors are kept in the row as ARGB integers. Errors in the constructors, Load,
' UpdateRow and Delete appear in a message box and are not rethrown.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Drawing
Public Class ReportCondition
    ''' <summary>
    ''' Each backing field is public as well as its property, so callers can set either one; both
    ''' paths change the same value, and UpdateRow reads through the properties.
    ''' </summary>
    Public _TableId As Guid
    Public Property TableId() As Guid
        Get
            Return _TableId
        End Get
        Set(ByVal Value As Guid)
            _TableId = Value
        End Set
    End Property
    Public _ConditionId As Guid
    Public Property ConditionId() As Guid
        Get
            Return _ConditionId
        End Get
        Set(ByVal Value As Guid)
            _ConditionId = Value
        End Set
    End Property
    Public _Sequence As Integer
    Public Property Sequence() As Integer
        Get
            Return _Sequence
        End Get
        Set(ByVal Value As Integer)
            _Sequence = Value
        End Set
    End Property
    Public _Active As Boolean
    Public Property Active() As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal Value As Boolean)
            _Active = Value
        End Set
    End Property
    Public _Condition As String
    Public Property Condition() As String
        Get
            Return _Condition
        End Get
        Set(ByVal Value As String)
            _Condition = Value
        End Set
    End Property
    Public _Description As String
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal Value As String)
            _Description = Value
        End Set
    End Property
    Public _VB As String
    Public Property VB() As String
        Get
            Return _VB
        End Get
        Set(ByVal Value As String)
            _VB = Value
        End Set
    End Property

    ''' <summary>
    ''' UpdateRow stores the chosen member in the ConditionType column as its integer value, for
    ''' example 3 for InsideInterval.
    ''' </summary>
    Public Enum ConditionTypeDef
        None = 0
        EqualValue = 1
        EqualValueList = 2
        InsideInterval = 3
        OutsideInterval = 4
    End Enum

    ''' <summary>
    ''' Kept as Integer while the property is typed ConditionTypeDef, so the conversion is implicit
    ''' in both directions. A number outside the enum, such as the -999 that Load uses for a null
    ''' column, passes through unchanged.
    ''' </summary>
    Public _ConditionType As Integer
    Public Property ConditionType() As ConditionTypeDef
        Get
            Return _ConditionType
        End Get
        Set(ByVal Value As ConditionTypeDef)
            _ConditionType = Value
        End Set
    End Property
    Public _TestColumn As String
    Public Property TestColumn() As String
        Get
            Return _TestColumn
        End Get
        Set(ByVal Value As String)
            _TestColumn = Value
        End Set
    End Property
    Public _TestValue1 As String
    Public Property TestValue1() As String
        Get
            Return _TestValue1
        End Get
        Set(ByVal Value As String)
            _TestValue1 = Value
        End Set
    End Property
    Public _TestValue2 As String
    Public Property TestValue2() As String
        Get
            Return _TestValue2
        End Get
        Set(ByVal Value As String)
            _TestValue2 = Value
        End Set
    End Property
    Public _TestValues As String
    Public Property TestValues() As String
        Get
            Return _TestValues
        End Get
        Set(ByVal Value As String)
            _TestValues = Value
        End Set
    End Property
    Public _TestValueColumn1 As String
    Public Property TestValueColumn1() As String
        Get
            Return _TestValueColumn1
        End Get
        Set(ByVal Value As String)
            _TestValueColumn1 = Value
        End Set
    End Property
    Public _TestValueColumn2 As String
    Public Property TestValueColumn2() As String
        Get
            Return _TestValueColumn2
        End Get
        Set(ByVal Value As String)
            _TestValueColumn2 = Value
        End Set
    End Property

    Public _CellBackColor As Color
    Public Property CellBackColor() As Color
        Get
            Return _CellBackColor
        End Get
        Set(ByVal Value As Color)
            _CellBackColor = Value
        End Set
    End Property
    Public _CellForeColor As Color
    Public Property CellForeColor() As Color
        Get
            Return _CellForeColor
        End Get
        Set(ByVal Value As Color)
            _CellForeColor = Value
        End Set
    End Property
    Public _RowBackColor As Color
    Public Property RowBackColor() As Color
        Get
            Return _RowBackColor
        End Get
        Set(ByVal Value As Color)
            _RowBackColor = Value
        End Set
    End Property
    Public _RowForeColor As Color
    Public Property RowForeColor() As Color
        Get
            Return _RowForeColor
        End Get
        Set(ByVal Value As Color)
            _RowForeColor = Value
        End Set
    End Property

    Public _CellBackColorColumn As String
    Public Property CellBackColorColumn() As String
        Get
            Return _CellBackColorColumn
        End Get
        Set(ByVal Value As String)
            _CellBackColorColumn = Value
        End Set
    End Property
    Public _CellForeColorColumn As String
    Public Property CellForeColorColumn() As String
        Get
            Return _CellForeColorColumn
        End Get
        Set(ByVal Value As String)
            _CellForeColorColumn = Value
        End Set
    End Property
    Public _RowBackColorColumn As String
    Public Property RowBackColorColumn() As String
        Get
            Return _RowBackColorColumn
        End Get
        Set(ByVal Value As String)
            _RowBackColorColumn = Value
        End Set
    End Property
    Public _RowForeColorColumn As String
    Public Property RowForeColorColumn() As String
        Get
            Return _RowForeColorColumn
        End Get
        Set(ByVal Value As String)
            _RowForeColorColumn = Value
        End Set
    End Property
    ''' <summary>
    ''' DataRow is the one row that Load reads from, UpdateRow writes to and Delete marks. Report
    ''' supplies the data set that the first constructor adds rows to and that Save saves.
    ''' </summary>
    Public Report As ReportUtilities2.Report
    Public ReportTable As ReportTable
    Public HasError As Boolean = False
    Public DataRow As DataRow
    ''' <summary>
    ''' Leaves DataRow and Report as Nothing, so Load must run before UpdateRow or Delete, and
    ''' Report must be set before Save.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Creates a brand-new condition. Load runs first on the blank row so every field gets its
    ''' column default or nz fallback. The owning table's id and a fresh ConditionId are then set,
    ''' and UpdateRow writes them into the row. The row is added to ReportConditionsTab only at the
    ''' end, so it joins the table with its ids already filled.
    ''' </summary>
    Public Sub New(ByVal ReportTable As ReportTable)
        Try
            Me.ReportTable = ReportTable
            Report = ReportTable.Report
            DataRow = Report.ReportDataSet.ReportConditionsTab.NewRow
            Load(DataRow)
            TableId = Me.ReportTable.TableId
            ConditionId = System.Guid.NewGuid
            UpdateRow()
            Report.ReportDataSet.ReportConditionsTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Wraps a row that already exists in the data set. Only ReportTable is set here, and Report is
    ''' left unchanged.
    ''' </summary>
    Public Sub New(ByVal ReportTable As ReportTable, ByVal DataRow As DataRow)
        Try
            Me.ReportTable = ReportTable
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Each null column is replaced through nz with a fallback: Guid.Empty for the ids, -999 for
    ''' Sequence and ConditionType, False for Active and "" for text. A null Sequence, for example,
    ''' loads as -999.
    ''' </summary>
    Public Sub Load(ByVal DataRow As DataRow)
        Try
            Me.DataRow = DataRow
            TableId = Utilities.Strings.nz(DataRow.Item("TableId"), System.Guid.Empty)
            ConditionId = Utilities.Strings.nz(DataRow.Item("ConditionId"), System.Guid.Empty)
            Sequence = Utilities.Strings.nz(DataRow.Item("Sequence"), -999)
            Active = Utilities.Strings.nz(DataRow.Item("Active"), False)
            Condition = Utilities.Strings.nz(DataRow.Item("Condition"), "")
            Description = Utilities.Strings.nz(DataRow.Item("Description"), "")
            VB = Utilities.Strings.nz(DataRow.Item("VB"), "")
            ConditionType = Utilities.Strings.nz(DataRow.Item("ConditionType"), -999)
            TestColumn = Utilities.Strings.nz(DataRow.Item("TestColumn"), "")
            TestValue1 = Utilities.Strings.nz(DataRow.Item("TestValue1"), "")
            TestValue2 = Utilities.Strings.nz(DataRow.Item("TestValue2"), "")
            TestValues = Utilities.Strings.nz(DataRow.Item("TestValues"), "")
            TestValueColumn1 = Utilities.Strings.nz(DataRow.Item("TestValueColumn1"), "")
            TestValueColumn2 = Utilities.Strings.nz(DataRow.Item("TestValueColumn2"), "")
            ' A null back color becomes Color.Empty, while a stored integer is rebuilt with
            ' FromArgb. For example, -16777216 gives opaque black.
            If IsDBNull(DataRow.Item("CellBackColor")) Then
                CellBackColor = Color.Empty
            Else
                CellBackColor = Color.FromArgb(DataRow.Item("CellBackColor"))
            End If
            ' Fore colors have no Empty case. A null becomes FromArgb(0), which is black with zero
            ' alpha.
            CellForeColor = Color.FromArgb(Utilities.Strings.nz(DataRow.Item("CellForeColor"), 0))
            If IsDBNull(DataRow.Item("RowBackColor")) Then
                RowBackColor = Color.Empty
            Else
                RowBackColor = Color.FromArgb(DataRow.Item("RowBackColor"))
            End If
            RowForeColor = Color.FromArgb(Utilities.Strings.nz(DataRow.Item("RowForeColor"), 0))
            CellBackColorColumn = Utilities.Strings.nz(DataRow.Item("CellBackColorColumn"), "")
            CellForeColorColumn = Utilities.Strings.nz(DataRow.Item("CellForeColorColumn"), "")
            RowBackColorColumn = Utilities.Strings.nz(DataRow.Item("RowBackColorColumn"), "")
            RowForeColorColumn = Utilities.Strings.nz(DataRow.Item("RowForeColorColumn"), "")

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes every field back into the column of the same name on DataRow. The row stays in memory
    ''' until Save persists the data set.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow.Item("TableId") = Utilities.Strings.nulv(TableId, System.Guid.Empty)
            DataRow.Item("ConditionId") = Utilities.Strings.nulv(ConditionId, System.Guid.Empty)
            DataRow.Item("Sequence") = Utilities.Strings.nulv(Sequence, -999)
            ' Written as it is, because a Boolean field always holds True or False.
            DataRow.Item("Active") = Active
            DataRow.Item("Condition") = Utilities.Strings.nulv(Condition, "")
            DataRow.Item("Description") = Utilities.Strings.nulv(Description, "")
            DataRow.Item("VB") = Utilities.Strings.nulv(VB, "")
            DataRow.Item("ConditionType") = Utilities.Strings.nulv(ConditionType, -999)
            DataRow.Item("TestColumn") = Utilities.Strings.nulv(TestColumn, "")
            DataRow.Item("TestValue1") = Utilities.Strings.nulv(TestValue1, "")
            DataRow.Item("TestValue2") = Utilities.Strings.nulv(TestValue2, "")
            DataRow.Item("TestValues") = Utilities.Strings.nulv(TestValues, "")
            DataRow.Item("TestValueColumn1") = Utilities.Strings.nulv(TestValueColumn1, "")
            DataRow.Item("TestValueColumn2") = Utilities.Strings.nulv(TestValueColumn2, "")
            ' ToArgb of Color.Empty is 0, so an empty back color is stored as 0 rather than
            ' DBNull. On the next Load it comes back as FromArgb(0), not as Color.Empty.
            DataRow.Item("CellBackColor") = CellBackColor.ToArgb
            DataRow.Item("CellForeColor") = CellForeColor.ToArgb
            DataRow.Item("RowBackColor") = RowBackColor.ToArgb
            DataRow.Item("RowForeColor") = RowForeColor.ToArgb
            DataRow.Item("CellBackColorColumn") = Utilities.Strings.nulv(CellBackColorColumn, "")
            DataRow.Item("CellForeColorColumn") = Utilities.Strings.nulv(CellForeColorColumn, "")
            DataRow.Item("RowBackColorColumn") = Utilities.Strings.nulv(RowBackColorColumn, "")
            DataRow.Item("RowForeColorColumn") = Utilities.Strings.nulv(RowForeColorColumn, "")

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' In ADO.NET, Delete marks a row that was already in the table as deleted. A row added since
    ''' the last AcceptChanges is removed outright instead. This object still points at the row
    ''' afterwards.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' UpdateRow runs first so that edits made through the properties reach the row before the data
    ''' set is saved. The save covers every pending change in the data set, not only this condition.
    ''' Unlike the other methods, it has no Try block, so an exception from ReportDataSet.Save
    ''' reaches the caller.
    ''' </summary>
    Public Sub Save()
        UpdateRow()
        Report.ReportDataSet.Save()
    End Sub
End Class
