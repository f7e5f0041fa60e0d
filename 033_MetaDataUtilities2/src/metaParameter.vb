' Holds one numbered parameter (name, caption, combo, data type, value, default value,
' description), read from and written back to a DataRow whose column names end in the parameter
' number, such as "Parameter3" or "ParameterValue3". The DataRow constructor records in the
' b-flags which of those columns exist, and Update writes only the flagged columns, so an instance
' built by another constructor has every flag False and Update writes nothing. GetValue fills
' Value from the data column named by Parameter, or, for names ending in "List", joins that
' column's values over many rows. DataType picks the null fallback: "" for text, -999 for numbers,
' Guid.Empty, 1/1/1900 or False. Option Compare Text makes the string comparisons here
' case-insensitive, so "string" matches "String" and "IdLIST" ends in "List".
Option Compare Text

Imports Utilities
Imports System.Data.SqlClient
Imports DBUtilities
Imports Master.DBUtilities

Public Class metaParameter

#Region "Fields"
    ''' <summary>
    ''' Suffix appended to every column name, e.g. 3 gives "ParameterCaption3".
    ''' </summary>
    Public ParameterId As Integer
    Public Parameter As String
    Public Caption As String
    Public Combo As String
    Public DataType As String
    ''' <summary>
    ''' Declared As Object because its runtime type follows DataType: String, a number, Guid, Date
    ''' or Boolean.
    ''' </summary>
    Public Value As Object
    Public DefaultValue As Object
    Public Text As String
    Public Description As String
    ''' <summary>
    ''' Presence flags, set only by the DataRow constructor. They must describe the table of any row
    ''' later passed to Update.
    ''' </summary>
    Public bParameter As Boolean
    Public bCaption As Boolean
    Public bCombo As Boolean
    Public bDataType As Boolean
    Public bValue As Boolean
    Public bDefaultValue As Boolean
    Public bDescription As Boolean
#End Region

#Region "Constructors"
    Public Sub New()
    End Sub

    Public Sub New(ByVal PRow As DataRow, ByVal ParameterId As Integer)
        Try
            Me.ParameterId = ParameterId
            ' Me.ParameterId and the ParameterId argument hold the same value here, so every probe
            ' uses the same suffix.
            bParameter = PRow.Table.Columns.Contains("Parameter" & Me.ParameterId)
            bCaption = PRow.Table.Columns.Contains("ParameterCaption" & ParameterId)
            bCombo = PRow.Table.Columns.Contains("ParameterCombo" & ParameterId)
            bDataType = PRow.Table.Columns.Contains("ParameterDataType" & ParameterId)
            bValue = PRow.Table.Columns.Contains("ParameterValue" & ParameterId)
            bDefaultValue = PRow.Table.Columns.Contains("ParameterDefaultValue" & ParameterId)
            bDescription = PRow.Table.Columns.Contains("ParameterDescription" & ParameterId)
            If bParameter Then
                Parameter = nz(PRow("Parameter" & ParameterId), "")
            End If
            If bCaption Then
                Caption = nz(PRow("ParameterCaption" & ParameterId), "")
            End If
            If bCombo Then
                Combo = nz(PRow("ParameterCombo" & ParameterId), "")
            End If
            If bDataType Then
                DataType = nz(PRow("ParameterDataType" & ParameterId), "")
            End If
            ' If the data type column was absent, DataType is Nothing. VB compares Nothing as "",
            ' so no typed branch matches and the Else branch reads the values as text.
            If DataType = "String" Then
                If bValue Then
                    Value = nz(PRow("ParameterValue" & ParameterId), "")
                End If
                If bDefaultValue Then
                    DefaultValue = nz(PRow("ParameterDefaultValue" & ParameterId), "")
                End If
            ElseIf DataType = "Integer" Or DataType = "Long" Or DataType = "Single" Or DataType = "Double" Then
                If bValue Then
                    ' A null numeric field becomes -999, and Update writes -999 back for a missing
                    ' numeric value.
                    Value = nz(PRow("ParameterValue" & ParameterId), -999)
                End If
                If bDefaultValue Then
                    DefaultValue = nz(PRow("ParameterDefaultValue" & ParameterId), -999)
                End If
            ElseIf DataType = "Guid" Then
                If bValue Then
                    Value = nz(PRow("ParameterValue" & ParameterId), System.Guid.Empty)
                End If
                If bDefaultValue Then
                    DefaultValue = nz(PRow("ParameterDefaultValue" & ParameterId), System.Guid.Empty)
                End If
            ElseIf DataType = "Date" Then
                If bValue Then
                    Value = nz(PRow("ParameterValue" & ParameterId), #1/1/1900#)
                End If
                If bDefaultValue Then
                    DefaultValue = nz(PRow("ParameterDefaultValue" & ParameterId), #1/1/1900#)
                End If
            ElseIf DataType = "Boolean" Then
                If bValue Then
                    Value = nz(PRow("ParameterValue" & ParameterId), False)
                End If
                If bDefaultValue Then
                    DefaultValue = nz(PRow("ParameterDefaultValue" & ParameterId), False)
                End If
            Else
                If bValue Then
                    Value = nz(PRow("ParameterValue" & ParameterId), "")
                End If
                If bDefaultValue Then
                    DefaultValue = nz(PRow("ParameterDefaultValue" & ParameterId), "")
                End If
            End If
            If bDescription Then
                Description = nz(PRow("ParameterDescription" & ParameterId), "")
            End If

        Catch ex As Exception
            ' Errors are shown to the user instead of raised, so the object can come back with
            ' only the fields read before the failure.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Leaves every b-flag False, so Update on this instance changes no row. Value starts as ""
    ''' whatever DataType says.
    ''' </summary>
    Public Sub New(ByVal Parameter As String, ByVal ParameterId As Integer, ByVal DataType As String)
        Try
            Me.ParameterId = ParameterId
            Me.Parameter = Parameter
            Caption = ""
            Combo = ""
            Me.DataType = DataType
            Value = ""
            DefaultValue = ""
            Description = ""
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Value is stored as the given String even when DataType names a numeric, Date or Guid type.
    ''' </summary>
    Public Sub New(ByVal ParameterId As Integer, ByVal Parameter As String, ByVal Value As String, ByVal DataType As String)
        Try
            Me.ParameterId = ParameterId
            Me.Parameter = Parameter
            Caption = ""
            Combo = ""
            Me.DataType = DataType
            Me.Value = Value
            DefaultValue = ""
            Description = ""
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Mirrors the DataRow constructor, with nulv in place of nz and the same per-type fallbacks.
    ''' DataType is checked at write time, so changing it after construction changes the fallback
    ''' used.
    ''' </summary>
    Public Sub Update(ByVal PRow As DataRow)
        Try
            If bParameter Then
                PRow("Parameter" & ParameterId) = nulv(Parameter, "")
            End If
            If bCaption Then
                PRow("ParameterCaption" & ParameterId) = nulv(Caption, "")
            End If
            If bCombo Then
                PRow("ParameterCombo" & ParameterId) = nulv(Combo, "")
            End If
            If bDataType Then
                PRow("ParameterDataType" & ParameterId) = nulv(DataType, "")
            End If
            If DataType = "String" Then
                If bValue Then
                    PRow("ParameterValue" & ParameterId) = nulv(Value, "")
                End If

                If bDefaultValue Then
                    PRow("ParameterDefaultValue" & ParameterId) = nulv(DefaultValue, "")
                End If
            ElseIf DataType = "Integer" Or DataType = "Long" Or DataType = "Single" Or DataType = "Double" Then
                If bValue Then
                    PRow("ParameterValue" & ParameterId) = nulv(Value, -999)
                End If

                If bDefaultValue Then
                    PRow("ParameterDefaultValue" & ParameterId) = nulv(DefaultValue, -999)
                End If
            ElseIf DataType = "Guid" Then
                If bValue Then
                    PRow("ParameterValue" & ParameterId) = nulv(Value, System.Guid.Empty)
                End If
                If bDefaultValue Then
                    PRow("ParameterDefaultValue" & ParameterId) = nulv(DefaultValue, System.Guid.Empty)
                End If
            ElseIf DataType = "Date" Then
                If bValue Then
                    PRow("ParameterValue" & ParameterId) = nulv(Value, #1/1/1900#)
                End If
                If bDefaultValue Then
                    PRow("ParameterDefaultValue" & ParameterId) = nulv(DefaultValue, #1/1/1900#)
                End If
            ElseIf DataType = "Boolean" Then
                If bValue Then
                    ' Unlike the other branches, Boolean values are written as they are, with no
                    ' fallback.
                    PRow("ParameterValue" & ParameterId) = Value
                End If
                If bDefaultValue Then
                    PRow("ParameterDefaultValue" & ParameterId) = DefaultValue
                End If
            Else
                If bValue Then
                    PRow("ParameterValue" & ParameterId) = nulv(Value, "")
                End If
                If bDefaultValue Then
                    PRow("ParameterDefaultValue" & ParameterId) = nulv(DefaultValue, "")
                End If
            End If
            If bDescription Then
                PRow("ParameterDescription" & ParameterId) = nulv(Description, "")
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the column named by Parameter itself, not a numbered column. With Parameter
    ''' "CustomerId", Value comes from DRow("CustomerId"). A Nothing row, an empty name or a missing
    ''' column leaves Value unchanged.
    ''' </summary>
    Public Sub GetValue(ByVal DRow As DataRow)
        Try
            If IsNothing(DRow) Then Exit Sub

            Dim DTable As DataTable = DRow.Table
            If Parameter <> "" Then
                If DTable.Columns.Contains(Parameter) Then
                    If DataType = "String" Then
                        Value = nz(DRow(Parameter), "")
                    ElseIf DataType = "Integer" Or DataType = "Long" Or DataType = "Single" Or DataType = "Double" Then
                        Value = nz(DRow(Parameter), -999)
                    ElseIf DataType = "Guid" Then
                        Value = nz(DRow(Parameter), System.Guid.Empty)
                    ElseIf DataType = "Date" Then
                        Value = nz(DRow(Parameter), #1/1/1900#)
                    ElseIf DataType = "Boolean" Then
                        Value = nz(DRow(Parameter), False)
                    Else
                        Value = nz(DRow(Parameter), "")
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a comma-separated list from every row for a parameter named "&lt;column&gt;List". For
    ''' "OrderIdList" with String rows "A" and "B", Value becomes "'A', 'B'". No rows, a missing
    ''' column or a name not ending in "List" leave Value unchanged.
    ''' </summary>
    Public Sub GetValue(ByVal DRows As List(Of DataRow))
        Dim ParameterName As String
        Dim ParameterValue As String = ""
        Try
            If Right(Parameter, 4) <> "List" Then Exit Sub
            ' Strips the four-character "List" suffix. A parameter named exactly "List" yields "",
            ' which the check below rejects.
            ParameterName = Mid(Parameter, 1, Parameter.Length - 4)
            If IsNothing(DRows) OrElse DRows.Count = 0 Then Exit Sub

            ' Only the first row's table is checked for the column. The loop assumes the other
            ' rows share that column.
            Dim DTable As DataTable = DRows(0).Table
            If ParameterName <> "" Then
                If DTable.Columns.Contains(ParameterName) Then
                    For Each DRow In DRows
                        ' The separator is added only when text has already built up. If the first
                        ' value adds nothing, as an empty value in the Else branch does, no
                        ' separator comes before the second.
                        If ParameterValue <> "" Then ParameterValue &= ", "
                        If DataType = "String" Then
                            ' Single quotes wrap each text value. Quotes inside a value are copied
                            ' as they are.
                            ParameterValue = ParameterValue + "'" + nz(DRow(ParameterName), "") + "'"
                        ElseIf DataType = "Integer" Or DataType = "Long" Or DataType = "Single" Or DataType = "Double" Then
                            ' Str puts a leading space before non-negative numbers, so rows 5 and
                            ' 7 give " 5,  7".
                            ParameterValue &= Str(nz(DRow(ParameterName), -999))
                        ElseIf DataType = "Guid" Then
                            ParameterValue &= nz(DRow(ParameterName), System.Guid.Empty).ToString
                        ElseIf DataType = "Date" Then
                            ParameterValue &= nz(DRow(ParameterName), #1/1/1900#).ToString
                        ElseIf DataType = "Boolean" Then
                            ParameterValue &= nz(DRow(ParameterName), False).ToString
                        Else
                            ParameterValue += nz(DRow(ParameterName), "")
                        End If
                    Next
                    ' Value becomes a String here whatever DataType says.
                    Value = ParameterValue
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Function Clone() As Object
        ' Shallow copy. The clone shares the same object references for Value and DefaultValue.
        Return MemberwiseClone()
    End Function

#Region "Shared Methods"
    ''' <summary>
    ''' Returns a predicate for searches such as List(Of metaParameter).Find, matching on the
    ''' numeric suffix.
    ''' </summary>
    Public Shared Function FindByParamaterId(ByVal ParameterId As Integer) As Predicate(Of metaParameter)
        Return Function(metaParameter2 As metaParameter) ParameterId = metaParameter2.ParameterId
    End Function

    Public Shared Function FindByParamater(ByVal Parameter As String) As Predicate(Of metaParameter)
        ' The name match ignores case because of Option Compare Text.
        Return Function(metaParameter2 As metaParameter) Parameter = metaParameter2.Parameter
    End Function
#End Region

End Class
