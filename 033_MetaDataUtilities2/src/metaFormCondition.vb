' Holds one formatting rule linked to a form, loaded from a data row and written back to two
' tables. The constructor copies the row into properties and replaces DBNull with an empty string,
' Color.Empty, -999 or False. Save writes the Conditions row keyed by ConditionId, then the
' FormConditions row keyed by FormId and ConditionId, which holds Sequence and Active. The
' metaForm passed in supplies metaPage, whose ConnectSystem Save uses for both tables. Errors in
' either method are shown in a message box and not rethrown.
Imports Utilities
Imports DBUtilities
Imports LogUtilities
Imports SystemUtilities2

Public Class metaFormCondition

    ''' <summary>
    ''' Stored as an integer; None (0) is the fallback for a null ConditionType, and the others
    ''' count up from 1 to 4.
    ''' </summary>
    Public Enum ConditionTypeDef
        None = 0
        EqualValue
        EqualValueList
        InsideInterval
        OutsideInterval
    End Enum

    Property ConditionId As Guid
    Property Condition As String
    Property Description As String
    Property VB As String
    Property ConditionType As ConditionTypeDef

    Property TestColumn As String
    Property TestValue1 As String
    Property TestValue2 As String
    Property TestValues As String

    Property TestValueColumn1 As String
    Property TestValueColumn2 As String

    Property TargetColumn As String
    Property RestrictColumn As String
    Property RestrictValues As String

    Property CellBackColor As Color
    Property CellForeColor As Color
    Property RowBackColor As Color
    Property RowForeColor As Color

    Property CellBackColorColumn As String
    Property CellForeColorColumn As String
    Property RowBackColorColumn As String
    Property RowForeColorColumn As String

    Property Sequence As Integer
    Property Active As Boolean

    Public metaPage As metaPage
    Public metaForm As metaForm

    Public Sub New(ByVal metaForm As metaForm, ByVal CRow As DataRow)

        Try

            Me.metaForm = metaForm
            Me.metaPage = metaForm.metaPage

            ' ConditionId has no null fallback, so a null ConditionId throws and the catch leaves
            ' every later property at its default.
            ConditionId = CRow("ConditionId")
            Condition = nz(CRow("Condition"), "")
            Description = nz(CRow("Description"), "")
            VB = nz(CRow("VB"), "")
            ConditionType = nz(CRow("ConditionType"), ConditionTypeDef.None)
            TestColumn = nz(CRow("TestColumn"), "")
            TestValue1 = nz(CRow("TestValue1"), "")
            TestValue2 = nz(CRow("TestValue2"), "")
            TestValues = nz(CRow("TestValues"), "")
            TestValueColumn1 = nz(CRow("TestValueColumn1"), "")
            TestValueColumn2 = nz(CRow("TestValueColumn2"), "")
            TargetColumn = nz(CRow("TargetColumn"), "")
            RestrictColumn = nz(CRow("RestrictColumn"), "")
            RestrictValues = nz(CRow("RestrictValues"), "")

            ' Colors are stored as ARGB integers and rebuilt with FromArgb; a null column gives
            ' Color.Empty.
            If IsDBNull(CRow("CellBackColor")) Then
                CellBackColor = Color.Empty
            Else
                CellBackColor = Color.FromArgb(CRow("CellBackColor"))
            End If

            If IsDBNull(CRow("cellForeColor")) Then
                CellForeColor = Color.Empty
            Else
                CellForeColor = Color.FromArgb(CRow("CellForeColor"))
            End If

            If IsDBNull(CRow("RowBackColor")) Then
                RowBackColor = Color.Empty
            Else
                RowBackColor = Color.FromArgb(CRow("RowBackColor"))
            End If

            If IsDBNull(CRow("RowForeColor")) Then
                RowForeColor = Color.Empty
            Else
                RowForeColor = Color.FromArgb(CRow("RowForeColor"))
            End If

            CellBackColorColumn = nz(CRow("CellBackColorColumn"), "")
            CellForeColorColumn = nz(CRow("CellForeColorColumn"), "")
            RowBackColorColumn = nz(CRow("RowBackColorColumn"), "")
            RowForeColorColumn = nz(CRow("RowForeColorColumn"), "")

            ' -999 stands for a missing Sequence in the constructor, and Save falls back to the
            ' same value.
            Sequence = nz(CRow("Sequence"), -999)
            Active = nz(CRow("Active"), False)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public HasError As Boolean = False

    Public Sub Save()

        Dim Errmsg As String = ""
        Dim R As DataRow

        Try

            ' The result of this query decides the path: no rows means the condition is new,
            ' otherwise the loaded row is updated in place.
            Dim dbt As New dbTable(metaPage.ConnectSystem, "Select * From Conditions Where ConditionId = '" & ConditionId.ToString & "'",
                                      "Conditions", True, False, Errmsg, Nothing)
            Dim T As DataTable = dbt.DataTable

            ' For a new condition a fresh Guid replaces ConditionId, so the property changes
            ' during Save and the link row below must be written after this step to pick up the
            ' new id.
            If dbt.RowCount = 0 Then
                R = T.NewRow
                T.Rows.Add(R)
                ConditionId = Guid.NewGuid
                R("ConditionId") = ConditionId
            End If

            ' Updates each row in the table, whether just added or loaded. Sequence and Active are
            ' not written here because they belong to the link row.
            For Each R In T.Rows
                R("Condition") = nulv(Condition, "")
                R("Description") = nulv(Description, "")
                R("VB") = nulv(VB, "")
                R("ConditionType") = ConditionType

                R("TestColumn") = nulv(TestColumn, "")
                R("TestValue1") = nulv(TestValue1, "")
                R("TestValue2") = nulv(TestValue2, "")

                R("TestValueColumn1") = nulv(TestValueColumn1, "")
                R("TestValueColumn2") = nulv(TestValueColumn2, "")

                R("TargetColumn") = nulv(TargetColumn, "")
                R("RestrictColumn") = nulv(RestrictColumn, "")
                R("RestrictValues") = nulv(RestrictValues, "")

                R("CellBackColor") = CellBackColor
                R("cellForeColor") = CellForeColor
                R("RowBackColor") = RowBackColor
                R("RowForeColor") = RowForeColor

                R("CellBackColorColumn") = nulv(CellBackColorColumn, "")
                R("cellForeColorColumn") = nulv(CellForeColorColumn, "")
                R("RowBackColorColumn") = nulv(RowBackColorColumn, "")
                R("RowForeColorColumn") = nulv(RowForeColorColumn, "")

            Next

            ' The condition row is saved before the link row is queried and saved.
            dbt.Save(Errmsg)

            ' Each form gets its own link row for a condition, so the same condition can carry a
            ' different Sequence and Active per form.
            Dim dbtF As New dbTable(metaPage.ConnectSystem, "SELECT * FROM FormConditions WHERE FormId = '" & metaForm.FormId.ToString & "' AND ConditionId = '" & ConditionId.ToString & "'",
                                      "FormConditions", True, False, Errmsg, Nothing)
            Dim TF As DataTable = dbtF.DataTable

            ' A missing link row is created with both keys; an existing one keeps its keys and
            ' only has its values refreshed.
            If dbtF.RowCount = 0 Then
                Dim RF As DataRow = TF.NewRow
                TF.Rows.Add(RF)
                RF("FormId") = metaForm.FormId
                RF("ConditionId") = ConditionId
            End If

            For Each RF As DataRow In TF.Rows
                RF("Sequence") = nulv(Sequence, -999)
                RF("Active") = Active
            Next

            dbtF.Save(Errmsg)

        Catch ex As Exception
            ' The exception is only displayed, so a caller cannot tell from Save whether either
            ' table was written.
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
