' Holds one form definition as a flat set of fields, filled from a row of a Forms data table and
' written back to that table. The row constructor runs Read, which fills every field with defaults
' for missing values, normalizes the class list and update query, and fixes up the active flags of
' the column and row group slots. Read then calls GenerateLists to copy the active slots into
' ordered lists, and loads child tool and condition rows through the FormTools and FormConditions
' relations. Save finds or creates the Forms row for FormId, fills it through UpdateRow, and then
' does the same for the matching FormDescriptions row of the current setup. Option Compare Text
' makes the string tests here, InStr included, ignore letter case. The slot fields and the derived
' lists are separate state, so the lists only reflect slot changes after GenerateLists runs again.
Option Compare Text

Imports Utilities
Imports DBUtilities
''' <summary>
''' Each setting lives in a public underscore field that a plain property of the same name wraps.
''' Writing the field or the property has the same effect, and neither one validates the value or
''' rebuilds the derived group lists.
''' </summary>
Public Class metaForm
    ''' <summary>
    ''' Read never fills this field, and UpdateRow writes metaDB.DBFormat to the DBFormat column
    ''' instead, so this holds only what a caller assigns directly.
    ''' </summary>
    Public _DBFormat As String
    ''' <summary>
    ''' Key that Save uses to find the Forms and FormDescriptions rows, and the value FindByFormId
    ''' compares. The parameterless constructor gives it a new random Guid; Read parses it from the
    ''' text of the row's FormId column.
    ''' </summary>
    Public _FormId As Guid
    ''' <summary>
    ''' Read sets 0 when the row value is null, and UpdateRow writes it back to the FormNo column.
    ''' </summary>
    Public _FormNo As Integer
    ''' <summary>
    ''' Name, Title, FormName and FormTitle come from overlapping fallback chains in Read that all
    ''' end in the DBTable column and then the literal xxx. A row where only DBTable holds "Orders"
    ''' therefore gets "Orders" in all four.
    ''' </summary>
    Public _Name As String
    Public _Title As String
    Public _FormName As String
    Public _FormTitle As String
    Public _FormGroup As String
    ''' <summary>
    ''' Table and DBTable fall back on each other in Read: Table takes the DBTable column when its
    ''' own is null, and DBTable then takes the Table value already computed, so one non-null column
    ''' fills both.
    ''' </summary>
    Public _Table As String
    Public _DBTable As String
    ''' <summary>
    ''' Read prefers the FormDescription column over the Description column. Save writes this value
    ''' both to the Forms row and to the per-setup FormDescriptions row.
    ''' </summary>
    Public _Description As String
    ''' <summary>
    ''' Holds a FormTypeDef value as a plain Integer; Read uses FormData, which is 0, when the
    ''' column is null.
    ''' </summary>
    Public _FormType As Integer
    ''' <summary>
    ''' After Read this begins and ends with a comma, for example ",a,b,". The parameterless
    ''' constructor leaves it Nothing.
    ''' </summary>
    Public _FormClass As String
    Public _Url As String
    ''' <summary>
    ''' Read uses True when the UrlActive column is null, unlike most other flags here, which use
    ''' False.
    ''' </summary>
    Public _UrlActive As Boolean

    ''' <summary>
    ''' Trimmed on load. Read also uses it as the source of SQLUpdate when the update setting
    ''' resolves to an empty string.
    ''' </summary>
    Public _SQLSelect As String
    Public _SQLSelect2 As String
    Public _SQLSelectDetail As String
    ''' <summary>
    ''' After Read this is a full query that contains the word select, built from the SQLUpdate
    ''' column, the table name or SQLSelect. Read shows the steps.
    ''' </summary>
    Public _SQLUpdate As String
    Public _SQLUpdate2 As String
    ''' <summary>
    ''' Maps to the column named ReadOnly in both Read and UpdateRow, not to a FormReadOnly column.
    ''' </summary>
    Public _FormReadOnly As Boolean
    Public _Image As String
    Public _SplitView As Boolean
    ''' <summary>
    ''' Read uses 400 when the column is null.
    ''' </summary>
    Public _SplitDistance As Single
    Public _Expand As Boolean

    Public _GroupHeaders As Boolean
    Public _GroupRows As Boolean
    Public _GroupColumns As String
    Public _AllowDrop As Boolean
    ''' <summary>
    ''' DrawingId, ReportId and MBuilderId hold Guid.Empty when their columns are null.
    ''' </summary>
    Public _DrawingId As Guid
    Public _ReportId As Guid
    Public _MBuilderId As Guid

    ''' <summary>
    ''' Ten column group slots, numbered 0 to 9, each tied by number to a mask field and an active
    ''' flag below. Only slots with a non-empty name and a set active flag reach ColumnGroups.
    ''' </summary>
    Public _ColumnGroup0 As String
    Public _ColumnGroup1 As String
    Public _ColumnGroup2 As String
    Public _ColumnGroup3 As String
    Public _ColumnGroup4 As String
    Public _ColumnGroup5 As String
    Public _ColumnGroup6 As String
    Public _ColumnGroup7 As String
    Public _ColumnGroup8 As String
    Public _ColumnGroup9 As String
    ''' <summary>
    ''' Read fills these only when the source table has a ColumnGroupMask0 column; otherwise they
    ''' stay Nothing. GenerateLists still adds them to ColumnGroupMasks for each active slot, so a
    ''' list entry can be Nothing.
    ''' </summary>
    Public _ColumnGroupMask0 As String
    Public _ColumnGroupMask1 As String
    Public _ColumnGroupMask2 As String
    Public _ColumnGroupMask3 As String
    Public _ColumnGroupMask4 As String
    Public _ColumnGroupMask5 As String
    Public _ColumnGroupMask6 As String
    Public _ColumnGroupMask7 As String
    Public _ColumnGroupMask8 As String
    Public _ColumnGroupMask9 As String
    ''' <summary>
    ''' Read may switch these on itself: when no non-empty slot is active, it activates every
    ''' non-empty slot.
    ''' </summary>
    Public _ColumnGroupActive0 As Boolean
    Public _ColumnGroupActive1 As Boolean
    Public _ColumnGroupActive2 As Boolean
    Public _ColumnGroupActive3 As Boolean
    Public _ColumnGroupActive4 As Boolean
    Public _ColumnGroupActive5 As Boolean
    Public _ColumnGroupActive6 As Boolean
    Public _ColumnGroupActive7 As Boolean
    Public _ColumnGroupActive8 As Boolean
    Public _ColumnGroupActive9 As Boolean
    ''' <summary>
    ''' Read uses -999 when the column is null, and UpdateRow writes the same -999 fallback.
    ''' </summary>
    Public _ColumnWidth As Integer

    ''' <summary>
    ''' Fifteen row group slots, numbered 0 to 14, each tied by number to a mask, an active flag, a
    ''' sort value and a header width below.
    ''' </summary>
    Public _RowGroup0 As String
    Public _RowGroup1 As String
    Public _RowGroup2 As String
    Public _RowGroup3 As String
    Public _RowGroup4 As String
    Public _RowGroup5 As String
    Public _RowGroup6 As String
    Public _RowGroup7 As String
    Public _RowGroup8 As String
    Public _RowGroup9 As String
    Public _RowGroup10 As String
    Public _RowGroup11 As String
    Public _RowGroup12 As String
    Public _RowGroup13 As String
    Public _RowGroup14 As String
    ''' <summary>
    ''' Loaded only when the source table has a RowGroupMask0 column; otherwise they stay Nothing
    ''' and pass into RowGroupMasks as Nothing.
    ''' </summary>
    Public _RowGroupMask0 As String
    Public _RowGroupMask1 As String
    Public _RowGroupMask2 As String
    Public _RowGroupMask3 As String
    Public _RowGroupMask4 As String
    Public _RowGroupMask5 As String
    Public _RowGroupMask6 As String
    Public _RowGroupMask7 As String
    Public _RowGroupMask8 As String
    Public _RowGroupMask9 As String
    Public _RowGroupMask10 As String
    Public _RowGroupMask11 As String
    Public _RowGroupMask12 As String
    Public _RowGroupMask13 As String
    Public _RowGroupMask14 As String
    ''' <summary>
    ''' Read sets these in the data row for non-empty groups whose flag is null, and activates every
    ''' non-empty slot when none ends up active.
    ''' </summary>
    Public _RowGroupActive0 As Boolean
    Public _RowGroupActive1 As Boolean
    Public _RowGroupActive2 As Boolean
    Public _RowGroupActive3 As Boolean
    Public _RowGroupActive4 As Boolean
    Public _RowGroupActive5 As Boolean
    Public _RowGroupActive6 As Boolean
    Public _RowGroupActive7 As Boolean
    Public _RowGroupActive8 As Boolean
    Public _RowGroupActive9 As Boolean
    Public _RowGroupActive10 As Boolean
    Public _RowGroupActive11 As Boolean
    Public _RowGroupActive12 As Boolean
    Public _RowGroupActive13 As Boolean
    Public _RowGroupActive14 As Boolean
    ''' <summary>
    ''' Read uses 0 for a null column. GenerateLists copies them into RowGroupSorts for active slots
    ''' only.
    ''' </summary>
    Public _RowGroupSort0 As Integer
    Public _RowGroupSort1 As Integer
    Public _RowGroupSort2 As Integer
    Public _RowGroupSort3 As Integer
    Public _RowGroupSort4 As Integer
    Public _RowGroupSort5 As Integer
    Public _RowGroupSort6 As Integer
    Public _RowGroupSort7 As Integer
    Public _RowGroupSort8 As Integer
    Public _RowGroupSort9 As Integer
    Public _RowGroupSort10 As Integer
    Public _RowGroupSort11 As Integer
    Public _RowGroupSort12 As Integer
    Public _RowGroupSort13 As Integer
    Public _RowGroupSort14 As Integer
    ''' <summary>
    ''' Read uses -999 for a null column. GenerateLists copies them into RowHeaderWidths for active
    ''' slots only.
    ''' </summary>
    Public _RowHeaderWidth0 As Integer
    Public _RowHeaderWidth1 As Integer
    Public _RowHeaderWidth2 As Integer
    Public _RowHeaderWidth3 As Integer
    Public _RowHeaderWidth4 As Integer
    Public _RowHeaderWidth5 As Integer
    Public _RowHeaderWidth6 As Integer
    Public _RowHeaderWidth7 As Integer
    Public _RowHeaderWidth8 As Integer
    Public _RowHeaderWidth9 As Integer
    Public _RowHeaderWidth10 As Integer
    Public _RowHeaderWidth11 As Integer
    Public _RowHeaderWidth12 As Integer
    Public _RowHeaderWidth13 As Integer
    Public _RowHeaderWidth14 As Integer
    Public _DateGroup As String

    ''' <summary>
    ''' Five value slots, 0 to 4, each with a column, format, mask and aggregate function code. Read
    ''' uses 4 for a null aggregate code. GenerateLists does not gather these slots into lists.
    ''' </summary>
    Public _ValueColumn0 As String
    Public _ValueFormat0 As String
    Public _ValueMask0 As String
    Public _ValueAggregateFunction0 As Integer
    Public _ValueColumn1 As String
    Public _ValueFormat1 As String
    Public _ValueMask1 As String
    Public _ValueAggregateFunction1 As Integer
    Public _ValueColumn2 As String
    Public _ValueFormat2 As String
    Public _ValueMask2 As String
    Public _ValueAggregateFunction2 As Integer
    Public _ValueColumn3 As String
    Public _ValueFormat3 As String
    Public _ValueMask3 As String
    Public _ValueAggregateFunction3 As Integer
    Public _ValueColumn4 As String
    Public _ValueFormat4 As String
    Public _ValueMask4 As String
    Public _ValueAggregateFunction4 As Integer
    Public _ValueKeyList As String

    ' Mapping info
    Public _MapShapeType As Integer
    ''' <summary>
    ''' Together with MapShapeType above, these name the coordinate, geometry, value and label
    ''' columns of the map settings. Read gives the column names an empty string and the shape type
    ''' -999 when the row value is null.
    ''' </summary>
    Public _MapXColumn As String
    Public _MapYColumn As String
    Public _MapX1Column As String
    Public _MapY1Column As String
    Public _MapX2Column As String
    Public _MapY2Column As String
    Public _MapWKTColumn As String
    ''' <summary>
    ''' MapXFactor, MapYFactor and MapValueScale all hold -999 when their columns are null.
    ''' </summary>
    Public _MapXFactor As Double
    Public _MapYFactor As Double
    Public _MapValueColumn As String
    Public _MapValueScale As Double
    Public _MapLabelColumn As String
    Public _MapEdit As Boolean

    ' Help Document
    Public _FormHelp As String


    ''' <summary>
    ''' Owning database metadata, set first by both constructors. Read, Save and UpdateRow
    ''' dereference it, so when it is Nothing they throw and their catch blocks show the error in a
    ''' message box.
    ''' </summary>
    Public metaDB As metaDB
    Public metaPage As metaPage
    ''' <summary>
    ''' Resolved in Read by metaDB.TableByName on the Table value. The parameterless constructor
    ''' leaves it Nothing.
    ''' </summary>
    Public metaDBTable As metaDBTable
    ''' <summary>
    ''' One metaFormTool per child row of the FormTools relation, each built with this form as its
    ''' owner, appended in the order GetChildRows returns them.
    ''' </summary>
    Public metaFormTools As New List(Of metaFormTool)
    ''' <summary>
    ''' One metaFormCondition per child row of the FormConditions relation, built the same way as
    ''' the tools.
    ''' </summary>
    Public metaFormConditions As New List(Of metaFormCondition)

    ''' <summary>
    ''' Derived lists that GenerateLists rebuilds. ColumnGroups and ColumnGroupMasks use the same
    ''' slot test, so index k in both refers to the same slot. The four row lists line up with each
    ''' other the same way.
    ''' </summary>
    Public ColumnGroups As New List(Of String)
    Public ColumnGroupMasks As New List(Of String)
    Public RowGroups As New List(Of String)
    Public RowGroupMasks As New List(Of String)
    Public RowGroupSorts As New List(Of Integer)
    Public RowHeaderWidths As New List(Of Integer)

    Public Property DBFormat() As String
        Get
            Return _DBFormat
        End Get
        Set(ByVal value As String)
            _DBFormat = value
        End Set
    End Property
    Public Property FormId() As Guid
        Get
            Return _FormId
        End Get
        Set(ByVal value As Guid)
            _FormId = value
        End Set
    End Property
    Public Property FormNo() As Integer
        Get
            Return _FormNo
        End Get
        Set(ByVal value As Integer)
            _FormNo = value
        End Set
    End Property
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property
    Public Property Title() As String
        Get
            Return _Title
        End Get
        Set(ByVal value As String)
            _Title = value
        End Set
    End Property
    Public Property FormName() As String
        Get
            Return _FormName
        End Get
        Set(ByVal value As String)
            _FormName = value
        End Set
    End Property
    Public Property FormTitle() As String
        Get
            Return _FormTitle
        End Get
        Set(ByVal value As String)
            _FormTitle = value
        End Set
    End Property
    Public Property FormGroup() As String
        Get
            Return _FormGroup
        End Get
        Set(ByVal value As String)
            _FormGroup = value
        End Set
    End Property
    Public Property Table() As String
        Get
            Return _Table
        End Get
        Set(ByVal value As String)
            _Table = value
        End Set
    End Property
    Public Property DBTable() As String
        Get
            Return _DBTable
        End Get
        Set(ByVal value As String)
            _DBTable = value
        End Set
    End Property
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property
    Public Property FormType() As Integer
        Get
            Return _FormType
        End Get
        Set(ByVal value As Integer)
            _FormType = value
        End Set
    End Property
    Public Property FormClass() As String
        Get
            Return _FormClass
        End Get
        Set(ByVal value As String)
            _FormClass = value
        End Set
    End Property
    Public Property Url() As String
        Get
            Return _Url
        End Get
        Set(ByVal value As String)
            _Url = value
        End Set
    End Property
    Public Property UrlActive() As Boolean
        Get
            Return _UrlActive
        End Get
        Set(ByVal value As Boolean)
            _UrlActive = value
        End Set
    End Property
    Public Property SQLSelect() As String
        Get
            Return _SQLSelect
        End Get
        Set(ByVal value As String)
            _SQLSelect = value
        End Set
    End Property
    Public Property SQLSelect2() As String
        Get
            Return _SQLSelect2
        End Get
        Set(ByVal value As String)
            _SQLSelect2 = value
        End Set
    End Property
    Public Property SQLSelectDetail() As String
        Get
            Return _SQLSelectDetail
        End Get
        Set(ByVal value As String)
            _SQLSelectDetail = value
        End Set
    End Property
    Public Property SQLUpdate() As String
        Get
            Return _SQLUpdate
        End Get
        Set(ByVal value As String)
            _SQLUpdate = value
        End Set
    End Property
    Public Property SQLUpdate2() As String
        Get
            Return _SQLUpdate2
        End Get
        Set(ByVal value As String)
            _SQLUpdate2 = value
        End Set
    End Property
    Public Property FormReadOnly() As Boolean
        Get
            Return _FormReadOnly
        End Get
        Set(ByVal value As Boolean)
            _FormReadOnly = value
        End Set
    End Property
    Public Property Image() As String
        Get
            Return _Image
        End Get
        Set(ByVal value As String)
            _Image = value
        End Set
    End Property
    Public Property SplitView() As Boolean
        Get
            Return _SplitView
        End Get
        Set(ByVal value As Boolean)
            _SplitView = value
        End Set
    End Property
    Public Property SplitDistance() As Single
        Get
            Return _SplitDistance
        End Get
        Set(ByVal value As Single)
            _SplitDistance = value
        End Set
    End Property
    Public Property Expand() As Boolean
        Get
            Return _Expand
        End Get
        Set(ByVal value As Boolean)
            _Expand = value
        End Set
    End Property
    Public Property GroupHeaders() As Boolean
        Get
            Return _GroupHeaders
        End Get
        Set(ByVal value As Boolean)
            _GroupHeaders = value
        End Set
    End Property
    Public Property GroupRows() As Boolean
        Get
            Return _GroupRows
        End Get
        Set(ByVal value As Boolean)
            _GroupRows = value
        End Set
    End Property
    Public Property GroupColumns() As String
        Get
            Return _GroupColumns
        End Get
        Set(ByVal value As String)
            _GroupColumns = value
        End Set
    End Property
    Public Property AllowDrop() As Boolean
        Get
            Return _AllowDrop
        End Get
        Set(ByVal value As Boolean)
            _AllowDrop = value
        End Set
    End Property
    Public Property DrawingId() As Guid
        Get
            Return _DrawingId
        End Get
        Set(ByVal value As Guid)
            _DrawingId = value
        End Set
    End Property
    Public Property ReportId() As Guid
        Get
            Return _ReportId
        End Get
        Set(ByVal value As Guid)
            _ReportId = value
        End Set
    End Property
    Public Property MBuilderId() As Guid
        Get
            Return _MBuilderId
        End Get
        Set(ByVal value As Guid)
            _MBuilderId = value
        End Set
    End Property
    ''' <summary>
    ''' Setting a column group, mask or active property leaves ColumnGroups and ColumnGroupMasks
    ''' untouched until GenerateLists is called.
    ''' </summary>
    Public Property ColumnGroup0() As String
        Get
            Return _ColumnGroup0
        End Get
        Set(ByVal value As String)
            _ColumnGroup0 = value
        End Set
    End Property
    Public Property ColumnGroup1() As String
        Get
            Return _ColumnGroup1
        End Get
        Set(ByVal value As String)
            _ColumnGroup1 = value
        End Set
    End Property
    Public Property ColumnGroup2() As String
        Get
            Return _ColumnGroup2
        End Get
        Set(ByVal value As String)
            _ColumnGroup2 = value
        End Set
    End Property
    Public Property ColumnGroup3() As String
        Get
            Return _ColumnGroup3
        End Get
        Set(ByVal value As String)
            _ColumnGroup3 = value
        End Set
    End Property
    Public Property ColumnGroup4() As String
        Get
            Return _ColumnGroup4
        End Get
        Set(ByVal value As String)
            _ColumnGroup4 = value
        End Set
    End Property
    Public Property ColumnGroup5() As String
        Get
            Return _ColumnGroup5
        End Get
        Set(ByVal value As String)
            _ColumnGroup5 = value
        End Set
    End Property
    Public Property ColumnGroup6() As String
        Get
            Return _ColumnGroup6
        End Get
        Set(ByVal value As String)
            _ColumnGroup6 = value
        End Set
    End Property
    Public Property ColumnGroup7() As String
        Get
            Return _ColumnGroup7
        End Get
        Set(ByVal value As String)
            _ColumnGroup7 = value
        End Set
    End Property
    Public Property ColumnGroup8() As String
        Get
            Return _ColumnGroup8
        End Get
        Set(ByVal value As String)
            _ColumnGroup8 = value
        End Set
    End Property
    Public Property ColumnGroup9() As String
        Get
            Return _ColumnGroup9
        End Get
        Set(ByVal value As String)
            _ColumnGroup9 = value
        End Set
    End Property
    Public Property ColumnGroupMask0() As String
        Get
            Return _ColumnGroupMask0
        End Get
        Set(ByVal value As String)
            _ColumnGroupMask0 = value
        End Set
    End Property
    Public Property ColumnGroupMask1() As String
        Get
            Return _ColumnGroupMask1
        End Get
        Set(ByVal value As String)
            _ColumnGroupMask1 = value
        End Set
    End Property
    Public Property ColumnGroupMask2() As String
        Get
            Return _ColumnGroupMask2
        End Get
        Set(ByVal value As String)
            _ColumnGroupMask2 = value
        End Set
    End Property
    Public Property ColumnGroupMask3() As String
        Get
            Return _ColumnGroupMask3
        End Get
        Set(ByVal value As String)
            _ColumnGroupMask3 = value
        End Set
    End Property
    Public Property ColumnGroupMask4() As String
        Get
            Return _ColumnGroupMask4
        End Get
        Set(ByVal value As String)
            _ColumnGroupMask4 = value
        End Set
    End Property
    Public Property ColumnGroupMask5() As String
        Get
            Return _ColumnGroupMask5
        End Get
        Set(ByVal value As String)
            _ColumnGroupMask5 = value
        End Set
    End Property
    Public Property ColumnGroupMask6() As String
        Get
            Return _ColumnGroupMask6
        End Get
        Set(ByVal value As String)
            _ColumnGroupMask6 = value
        End Set
    End Property
    Public Property ColumnGroupMask7() As String
        Get
            Return _ColumnGroupMask7
        End Get
        Set(ByVal value As String)
            _ColumnGroupMask7 = value
        End Set
    End Property
    Public Property ColumnGroupMask8() As String
        Get
            Return _ColumnGroupMask8
        End Get
        Set(ByVal value As String)
            _ColumnGroupMask8 = value
        End Set
    End Property
    Public Property ColumnGroupMask9() As String
        Get
            Return _ColumnGroupMask9
        End Get
        Set(ByVal value As String)
            _ColumnGroupMask9 = value
        End Set
    End Property
    Public Property ColumnGroupActive0() As Boolean
        Get
            Return _ColumnGroupActive0
        End Get
        Set(ByVal value As Boolean)
            _ColumnGroupActive0 = value
        End Set
    End Property
    Public Property ColumnGroupActive1() As Boolean
        Get
            Return _ColumnGroupActive1
        End Get
        Set(ByVal value As Boolean)
            _ColumnGroupActive1 = value
        End Set
    End Property
    Public Property ColumnGroupActive2() As Boolean
        Get
            Return _ColumnGroupActive2
        End Get
        Set(ByVal value As Boolean)
            _ColumnGroupActive2 = value
        End Set
    End Property
    Public Property ColumnGroupActive3() As Boolean
        Get
            Return _ColumnGroupActive3
        End Get
        Set(ByVal value As Boolean)
            _ColumnGroupActive3 = value
        End Set
    End Property
    Public Property ColumnGroupActive4() As Boolean
        Get
            Return _ColumnGroupActive4
        End Get
        Set(ByVal value As Boolean)
            _ColumnGroupActive4 = value
        End Set
    End Property
    Public Property ColumnGroupActive5() As Boolean
        Get
            Return _ColumnGroupActive5
        End Get
        Set(ByVal value As Boolean)
            _ColumnGroupActive5 = value
        End Set
    End Property
    Public Property ColumnGroupActive6() As Boolean
        Get
            Return _ColumnGroupActive6
        End Get
        Set(ByVal value As Boolean)
            _ColumnGroupActive6 = value
        End Set
    End Property
    Public Property ColumnGroupActive7() As Boolean
        Get
            Return _ColumnGroupActive7
        End Get
        Set(ByVal value As Boolean)
            _ColumnGroupActive7 = value
        End Set
    End Property
    Public Property ColumnGroupActive8() As Boolean
        Get
            Return _ColumnGroupActive8
        End Get
        Set(ByVal value As Boolean)
            _ColumnGroupActive8 = value
        End Set
    End Property
    Public Property ColumnGroupActive9() As Boolean
        Get
            Return _ColumnGroupActive9
        End Get
        Set(ByVal value As Boolean)
            _ColumnGroupActive9 = value
        End Set
    End Property
    Public Property ColumnWidth() As Integer
        Get
            Return _ColumnWidth
        End Get
        Set(ByVal value As Integer)
            _ColumnWidth = value
        End Set
    End Property
    ''' <summary>
    ''' Setting a row group, mask, active, sort or width property leaves the four row lists
    ''' untouched until GenerateLists is called.
    ''' </summary>
    Public Property RowGroup0() As String
        Get
            Return _RowGroup0
        End Get
        Set(ByVal value As String)
            _RowGroup0 = value
        End Set
    End Property
    Public Property RowGroup1() As String
        Get
            Return _RowGroup1
        End Get
        Set(ByVal value As String)
            _RowGroup1 = value
        End Set
    End Property
    Public Property RowGroup2() As String
        Get
            Return _RowGroup2
        End Get
        Set(ByVal value As String)
            _RowGroup2 = value
        End Set
    End Property
    Public Property RowGroup3() As String
        Get
            Return _RowGroup3
        End Get
        Set(ByVal value As String)
            _RowGroup3 = value
        End Set
    End Property
    Public Property RowGroup4() As String
        Get
            Return _RowGroup4
        End Get
        Set(ByVal value As String)
            _RowGroup4 = value
        End Set
    End Property
    Public Property RowGroup5() As String
        Get
            Return _RowGroup5
        End Get
        Set(ByVal value As String)
            _RowGroup5 = value
        End Set
    End Property
    Public Property RowGroup6() As String
        Get
            Return _RowGroup6
        End Get
        Set(ByVal value As String)
            _RowGroup6 = value
        End Set
    End Property
    Public Property RowGroup7() As String
        Get
            Return _RowGroup7
        End Get
        Set(ByVal value As String)
            _RowGroup7 = value
        End Set
    End Property
    Public Property RowGroup8() As String
        Get
            Return _RowGroup8
        End Get
        Set(ByVal value As String)
            _RowGroup8 = value
        End Set
    End Property
    Public Property RowGroup9() As String
        Get
            Return _RowGroup9
        End Get
        Set(ByVal value As String)
            _RowGroup9 = value
        End Set
    End Property
    Public Property RowGroup10() As String
        Get
            Return _RowGroup10
        End Get
        Set(ByVal value As String)
            _RowGroup10 = value
        End Set
    End Property
    Public Property RowGroup11() As String
        Get
            Return _RowGroup11
        End Get
        Set(ByVal value As String)
            _RowGroup11 = value
        End Set
    End Property
    Public Property RowGroup12() As String
        Get
            Return _RowGroup12
        End Get
        Set(ByVal value As String)
            _RowGroup12 = value
        End Set
    End Property
    Public Property RowGroup13() As String
        Get
            Return _RowGroup13
        End Get
        Set(ByVal value As String)
            _RowGroup13 = value
        End Set
    End Property
    Public Property RowGroup14() As String
        Get
            Return _RowGroup14
        End Get
        Set(ByVal value As String)
            _RowGroup14 = value
        End Set
    End Property
    Public Property RowGroupMask0() As String
        Get
            Return _RowGroupMask0
        End Get
        Set(ByVal value As String)
            _RowGroupMask0 = value
        End Set
    End Property
    Public Property RowGroupMask1() As String
        Get
            Return _RowGroupMask1
        End Get
        Set(ByVal value As String)
            _RowGroupMask1 = value
        End Set
    End Property
    Public Property RowGroupMask2() As String
        Get
            Return _RowGroupMask2
        End Get
        Set(ByVal value As String)
            _RowGroupMask2 = value
        End Set
    End Property
    Public Property RowGroupMask3() As String
        Get
            Return _RowGroupMask3
        End Get
        Set(ByVal value As String)
            _RowGroupMask3 = value
        End Set
    End Property
    Public Property RowGroupMask4() As String
        Get
            Return _RowGroupMask4
        End Get
        Set(ByVal value As String)
            _RowGroupMask4 = value
        End Set
    End Property
    Public Property RowGroupMask5() As String
        Get
            Return _RowGroupMask5
        End Get
        Set(ByVal value As String)
            _RowGroupMask5 = value
        End Set
    End Property
    Public Property RowGroupMask6() As String
        Get
            Return _RowGroupMask6
        End Get
        Set(ByVal value As String)
            _RowGroupMask6 = value
        End Set
    End Property
    Public Property RowGroupMask7() As String
        Get
            Return _RowGroupMask7
        End Get
        Set(ByVal value As String)
            _RowGroupMask7 = value
        End Set
    End Property
    Public Property RowGroupMask8() As String
        Get
            Return _RowGroupMask8
        End Get
        Set(ByVal value As String)
            _RowGroupMask8 = value
        End Set
    End Property
    Public Property RowGroupMask9() As String
        Get
            Return _RowGroupMask9
        End Get
        Set(ByVal value As String)
            _RowGroupMask9 = value
        End Set
    End Property
    Public Property RowGroupMask10() As String
        Get
            Return _RowGroupMask10
        End Get
        Set(ByVal value As String)
            _RowGroupMask10 = value
        End Set
    End Property
    Public Property RowGroupMask11() As String
        Get
            Return _RowGroupMask11
        End Get
        Set(ByVal value As String)
            _RowGroupMask11 = value
        End Set
    End Property
    Public Property RowGroupMask12() As String
        Get
            Return _RowGroupMask12
        End Get
        Set(ByVal value As String)
            _RowGroupMask12 = value
        End Set
    End Property
    Public Property RowGroupMask13() As String
        Get
            Return _RowGroupMask13
        End Get
        Set(ByVal value As String)
            _RowGroupMask13 = value
        End Set
    End Property
    Public Property RowGroupMask14() As String
        Get
            Return _RowGroupMask14
        End Get
        Set(ByVal value As String)
            _RowGroupMask14 = value
        End Set
    End Property
    Public Property RowGroupActive0() As Boolean
        Get
            Return _RowGroupActive0
        End Get
        Set(ByVal value As Boolean)
            _RowGroupActive0 = value
        End Set
    End Property
    Public Property RowGroupActive1() As Boolean
        Get
            Return _RowGroupActive1
        End Get
        Set(ByVal value As Boolean)
            _RowGroupActive1 = value
        End Set
    End Property
    Public Property RowGroupActive2() As Boolean
        Get
            Return _RowGroupActive2
        End Get
        Set(ByVal value As Boolean)
            _RowGroupActive2 = value
        End Set
    End Property
    Public Property RowGroupActive3() As Boolean
        Get
            Return _RowGroupActive3
        End Get
        Set(ByVal value As Boolean)
            _RowGroupActive3 = value
        End Set
    End Property
    Public Property RowGroupActive4() As Boolean
        Get
            Return _RowGroupActive4
        End Get
        Set(ByVal value As Boolean)
            _RowGroupActive4 = value
        End Set
    End Property
    Public Property RowGroupActive5() As Boolean
        Get
            Return _RowGroupActive5
        End Get
        Set(ByVal value As Boolean)
            _RowGroupActive5 = value
        End Set
    End Property
    Public Property RowGroupActive6() As Boolean
        Get
            Return _RowGroupActive6
        End Get
        Set(ByVal value As Boolean)
            _RowGroupActive6 = value
        End Set
    End Property
    Public Property RowGroupActive7() As Boolean
        Get
            Return _RowGroupActive7
        End Get
        Set(ByVal value As Boolean)
            _RowGroupActive7 = value
        End Set
    End Property
    Public Property RowGroupActive8() As Boolean
        Get
            Return _RowGroupActive8
        End Get
        Set(ByVal value As Boolean)
            _RowGroupActive8 = value
        End Set
    End Property
    Public Property RowGroupActive9() As Boolean
        Get
            Return _RowGroupActive9
        End Get
        Set(ByVal value As Boolean)
            _RowGroupActive9 = value
        End Set
    End Property
    Public Property RowGroupActive10() As Boolean
        Get
            Return _RowGroupActive10
        End Get
        Set(ByVal value As Boolean)
            _RowGroupActive10 = value
        End Set
    End Property
    Public Property RowGroupActive11() As Boolean
        Get
            Return _RowGroupActive11
        End Get
        Set(ByVal value As Boolean)
            _RowGroupActive11 = value
        End Set
    End Property
    Public Property RowGroupActive12() As Boolean
        Get
            Return _RowGroupActive12
        End Get
        Set(ByVal value As Boolean)
            _RowGroupActive12 = value
        End Set
    End Property
    Public Property RowGroupActive13() As Boolean
        Get
            Return _RowGroupActive13
        End Get
        Set(ByVal value As Boolean)
            _RowGroupActive13 = value
        End Set
    End Property
    Public Property RowGroupActive14() As Boolean
        Get
            Return _RowGroupActive14
        End Get
        Set(ByVal value As Boolean)
            _RowGroupActive14 = value
        End Set
    End Property
    Public Property RowGroupSort0() As Integer
        Get
            Return _RowGroupSort0
        End Get
        Set(ByVal value As Integer)
            _RowGroupSort0 = value
        End Set
    End Property
    Public Property RowGroupSort1() As Integer
        Get
            Return _RowGroupSort1
        End Get
        Set(ByVal value As Integer)
            _RowGroupSort1 = value
        End Set
    End Property
    Public Property RowGroupSort2() As Integer
        Get
            Return _RowGroupSort2
        End Get
        Set(ByVal value As Integer)
            _RowGroupSort2 = value
        End Set
    End Property
    Public Property RowGroupSort3() As Integer
        Get
            Return _RowGroupSort3
        End Get
        Set(ByVal value As Integer)
            _RowGroupSort3 = value
        End Set
    End Property
    Public Property RowGroupSort4() As Integer
        Get
            Return _RowGroupSort4
        End Get
        Set(ByVal value As Integer)
            _RowGroupSort4 = value
        End Set
    End Property
    Public Property RowGroupSort5() As Integer
        Get
            Return _RowGroupSort5
        End Get
        Set(ByVal value As Integer)
            _RowGroupSort5 = value
        End Set
    End Property
    Public Property RowGroupSort6() As Integer
        Get
            Return _RowGroupSort6
        End Get
        Set(ByVal value As Integer)
            _RowGroupSort6 = value
        End Set
    End Property
    Public Property RowGroupSort7() As Integer
        Get
            Return _RowGroupSort7
        End Get
        Set(ByVal value As Integer)
            _RowGroupSort7 = value
        End Set
    End Property
    Public Property RowGroupSort8() As Integer
        Get
            Return _RowGroupSort8
        End Get
        Set(ByVal value As Integer)
            _RowGroupSort8 = value
        End Set
    End Property
    Public Property RowGroupSort9() As Integer
        Get
            Return _RowGroupSort9
        End Get
        Set(ByVal value As Integer)
            _RowGroupSort9 = value
        End Set
    End Property
    Public Property RowGroupSort10() As Integer
        Get
            Return _RowGroupSort10
        End Get
        Set(ByVal value As Integer)
            _RowGroupSort10 = value
        End Set
    End Property
    Public Property RowGroupSort11() As Integer
        Get
            Return _RowGroupSort11
        End Get
        Set(ByVal value As Integer)
            _RowGroupSort11 = value
        End Set
    End Property
    Public Property RowGroupSort12() As Integer
        Get
            Return _RowGroupSort12
        End Get
        Set(ByVal value As Integer)
            _RowGroupSort12 = value
        End Set
    End Property
    Public Property RowGroupSort13() As Integer
        Get
            Return _RowGroupSort13
        End Get
        Set(ByVal value As Integer)
            _RowGroupSort13 = value
        End Set
    End Property
    Public Property RowGroupSort14() As Integer
        Get
            Return _RowGroupSort14
        End Get
        Set(ByVal value As Integer)
            _RowGroupSort14 = value
        End Set
    End Property
    Public Property RowHeaderWidth0() As Integer
        Get
            Return _RowHeaderWidth0
        End Get
        Set(ByVal value As Integer)
            _RowHeaderWidth0 = value
        End Set
    End Property
    Public Property RowHeaderWidth1() As Integer
        Get
            Return _RowHeaderWidth1
        End Get
        Set(ByVal value As Integer)
            _RowHeaderWidth1 = value
        End Set
    End Property
    Public Property RowHeaderWidth2() As Integer
        Get
            Return _RowHeaderWidth2
        End Get
        Set(ByVal value As Integer)
            _RowHeaderWidth2 = value
        End Set
    End Property
    Public Property RowHeaderWidth3() As Integer
        Get
            Return _RowHeaderWidth3
        End Get
        Set(ByVal value As Integer)
            _RowHeaderWidth3 = value
        End Set
    End Property
    Public Property RowHeaderWidth4() As Integer
        Get
            Return _RowHeaderWidth4
        End Get
        Set(ByVal value As Integer)
            _RowHeaderWidth4 = value
        End Set
    End Property
    Public Property RowHeaderWidth5() As Integer
        Get
            Return _RowHeaderWidth5
        End Get
        Set(ByVal value As Integer)
            _RowHeaderWidth5 = value
        End Set
    End Property
    Public Property RowHeaderWidth6() As Integer
        Get
            Return _RowHeaderWidth6
        End Get
        Set(ByVal value As Integer)
            _RowHeaderWidth6 = value
        End Set
    End Property
    Public Property RowHeaderWidth7() As Integer
        Get
            Return _RowHeaderWidth7
        End Get
        Set(ByVal value As Integer)
            _RowHeaderWidth7 = value
        End Set
    End Property
    Public Property RowHeaderWidth8() As Integer
        Get
            Return _RowHeaderWidth8
        End Get
        Set(ByVal value As Integer)
            _RowHeaderWidth8 = value
        End Set
    End Property
    Public Property RowHeaderWidth9() As Integer
        Get
            Return _RowHeaderWidth9
        End Get
        Set(ByVal value As Integer)
            _RowHeaderWidth9 = value
        End Set
    End Property
    Public Property RowHeaderWidth10() As Integer
        Get
            Return _RowHeaderWidth10
        End Get
        Set(ByVal value As Integer)
            _RowHeaderWidth10 = value
        End Set
    End Property
    Public Property RowHeaderWidth11() As Integer
        Get
            Return _RowHeaderWidth11
        End Get
        Set(ByVal value As Integer)
            _RowHeaderWidth11 = value
        End Set
    End Property
    Public Property RowHeaderWidth12() As Integer
        Get
            Return _RowHeaderWidth12
        End Get
        Set(ByVal value As Integer)
            _RowHeaderWidth12 = value
        End Set
    End Property
    Public Property RowHeaderWidth13() As Integer
        Get
            Return _RowHeaderWidth13
        End Get
        Set(ByVal value As Integer)
            _RowHeaderWidth13 = value
        End Set
    End Property
    Public Property RowHeaderWidth14() As Integer
        Get
            Return _RowHeaderWidth14
        End Get
        Set(ByVal value As Integer)
            _RowHeaderWidth14 = value
        End Set
    End Property
    Public Property DateGroup() As String
        Get
            Return _DateGroup
        End Get
        Set(ByVal value As String)
            _DateGroup = value
        End Set
    End Property
    ''' <summary>
    ''' Value slot properties wrap the slot fields one to one. Their order here, column, mask,
    ''' format, aggregate, differs from the field order but has no effect.
    ''' </summary>
    Public Property ValueColumn0() As String
        Get
            Return _ValueColumn0
        End Get
        Set(ByVal value As String)
            _ValueColumn0 = value
        End Set
    End Property
    Public Property ValueMask0() As String
        Get
            Return _ValueMask0
        End Get
        Set(ByVal value As String)
            _ValueMask0 = value
        End Set
    End Property
    Public Property ValueFormat0() As String
        Get
            Return _ValueFormat0
        End Get
        Set(ByVal value As String)
            _ValueFormat0 = value
        End Set
    End Property
    Public Property ValueAggregateFunction0() As Integer
        Get
            Return _ValueAggregateFunction0
        End Get
        Set(ByVal value As Integer)
            _ValueAggregateFunction0 = value
        End Set
    End Property
    Public Property ValueColumn1() As String
        Get
            Return _ValueColumn1
        End Get
        Set(ByVal value As String)
            _ValueColumn1 = value
        End Set
    End Property
    Public Property ValueMask1() As String
        Get
            Return _ValueMask1
        End Get
        Set(ByVal value As String)
            _ValueMask1 = value
        End Set
    End Property
    Public Property ValueFormat1() As String
        Get
            Return _ValueFormat1
        End Get
        Set(ByVal value As String)
            _ValueFormat1 = value
        End Set
    End Property
    Public Property ValueAggregateFunction1() As Integer
        Get
            Return _ValueAggregateFunction1
        End Get
        Set(ByVal value As Integer)
            _ValueAggregateFunction1 = value
        End Set
    End Property
    Public Property ValueColumn2() As String
        Get
            Return _ValueColumn2
        End Get
        Set(ByVal value As String)
            _ValueColumn2 = value
        End Set
    End Property
    Public Property ValueMask2() As String
        Get
            Return _ValueMask2
        End Get
        Set(ByVal value As String)
            _ValueMask2 = value
        End Set
    End Property
    Public Property ValueFormat2() As String
        Get
            Return _ValueFormat2
        End Get
        Set(ByVal value As String)
            _ValueFormat2 = value
        End Set
    End Property
    Public Property ValueAggregateFunction2() As Integer
        Get
            Return _ValueAggregateFunction2
        End Get
        Set(ByVal value As Integer)
            _ValueAggregateFunction2 = value
        End Set
    End Property
    Public Property ValueColumn3() As String
        Get
            Return _ValueColumn3
        End Get
        Set(ByVal value As String)
            _ValueColumn3 = value
        End Set
    End Property
    Public Property ValueMask3() As String
        Get
            Return _ValueMask3
        End Get
        Set(ByVal value As String)
            _ValueMask3 = value
        End Set
    End Property
    Public Property ValueFormat3() As String
        Get
            Return _ValueFormat3
        End Get
        Set(ByVal value As String)
            _ValueFormat3 = value
        End Set
    End Property
    Public Property ValueAggregateFunction3() As Integer
        Get
            Return _ValueAggregateFunction3
        End Get
        Set(ByVal value As Integer)
            _ValueAggregateFunction3 = value
        End Set
    End Property
    Public Property ValueColumn4() As String
        Get
            Return _ValueColumn4
        End Get
        Set(ByVal value As String)
            _ValueColumn4 = value
        End Set
    End Property
    Public Property ValueMask4() As String
        Get
            Return _ValueMask4
        End Get
        Set(ByVal value As String)
            _ValueMask4 = value
        End Set
    End Property
    Public Property ValueFormat4() As String
        Get
            Return _ValueFormat4
        End Get
        Set(ByVal value As String)
            _ValueFormat4 = value
        End Set
    End Property
    Public Property ValueAggregateFunction4() As Integer
        Get
            Return _ValueAggregateFunction4
        End Get
        Set(ByVal value As Integer)
            _ValueAggregateFunction4 = value
        End Set
    End Property
    Public Property ValueKeyList() As String
        Get
            Return _ValueKeyList
        End Get
        Set(ByVal value As String)
            _ValueKeyList = value
        End Set
    End Property
    ''' <summary>
    ''' Map properties wrap the map fields one to one, with no range checks, so the -999 defaults
    ''' pass through unchanged.
    ''' </summary>
    Public Property MapShapeType() As Integer
        Get
            Return _MapShapeType
        End Get
        Set(ByVal value As Integer)
            _MapShapeType = value
        End Set
    End Property
    Public Property MapXColumn() As String
        Get
            Return _MapXColumn
        End Get
        Set(ByVal value As String)
            _MapXColumn = value
        End Set
    End Property
    Public Property MapYColumn() As String
        Get
            Return _MapYColumn
        End Get
        Set(ByVal value As String)
            _MapYColumn = value
        End Set
    End Property
    Public Property MapX1Column() As String
        Get
            Return _MapX1Column
        End Get
        Set(ByVal value As String)
            _MapX1Column = value
        End Set
    End Property
    Public Property MapY1Column() As String
        Get
            Return _MapY1Column
        End Get
        Set(ByVal value As String)
            _MapY1Column = value
        End Set
    End Property
    Public Property MapX2Column() As String
        Get
            Return _MapX2Column
        End Get
        Set(ByVal value As String)
            _MapX2Column = value
        End Set
    End Property
    Public Property MapY2Column() As String
        Get
            Return _MapY2Column
        End Get
        Set(ByVal value As String)
            _MapY2Column = value
        End Set
    End Property
    Public Property MapWKTColumn() As String
        Get
            Return _MapWKTColumn
        End Get
        Set(ByVal value As String)
            _MapWKTColumn = value
        End Set
    End Property
    Public Property MapXFactor() As Double
        Get
            Return _MapXFactor
        End Get
        Set(ByVal value As Double)
            _MapXFactor = value
        End Set
    End Property
    Public Property MapYFactor() As Double
        Get
            Return _MapYFactor
        End Get
        Set(ByVal value As Double)
            _MapYFactor = value
        End Set
    End Property
    Public Property MapValueColumn() As String
        Get
            Return _MapValueColumn
        End Get
        Set(ByVal value As String)
            _MapValueColumn = value
        End Set
    End Property
    Public Property MapValueScale() As Double
        Get
            Return _MapValueScale
        End Get
        Set(ByVal value As Double)
            _MapValueScale = value
        End Set
    End Property
    Public Property MapLabelColumn() As String
        Get
            Return _MapLabelColumn
        End Get
        Set(ByVal value As String)
            _MapLabelColumn = value
        End Set
    End Property
    Public Property MapEdit() As Boolean
        Get
            Return _MapEdit
        End Get
        Set(ByVal value As Boolean)
            _MapEdit = value
        End Set
    End Property
    Public Property FormHelp() As String
        Get
            Return _FormHelp
        End Get
        Set(ByVal value As String)
            _FormHelp = value
        End Set
    End Property

    ''' <summary>
    ''' Form kinds stored as integers in FormType: FormData is 0, counting up to FormPivot at 5,
    ''' while FormFolder is pinned to 10. Adding a member before FormPivot would shift the numbers
    ''' of the members after it and change the meaning of stored FormType values.
    ''' </summary>
    Enum FormTypeDef
        FormData
        FormChart
        FormBrowser
        FormImageList
        FormStat
        FormPivot
        FormFolder = 10
    End Enum

    ''' <summary>
    ''' The first four members take 0 to 3 implicitly; OpenPage, OpenPageDetail and OpenJupiterPage
    ''' are pinned to 20, 21 and 30. Inserting a member among the first four would shift the numbers
    ''' of those after it.
    ''' </summary>
    Enum ToolDataType
        OnNoRow
        OnCurrentRow
        OnSelectedRows
        OnAllRows
        OpenPage = 20
        OpenPageDetail = 21
        OpenJupiterPage = 30
    End Enum

    ''' <summary>
    ''' All seven members take implicit values 0 to 6 in declaration order, so reordering or
    ''' inserting changes the number each name stands for.
    ''' </summary>
    Enum ToolEventType
        OnBeforeInsert
        OnAfterInsert
        OnBeforeUpdate
        OnAfterUpdate
        OnDelete
        OnLoad
        OnToolClick
    End Enum
    ''' <summary>
    ''' metaDB has to be assigned before Read, because Read calls metaDB.TableByName. Reversed, that
    ''' call would throw, the catch in Read would report it, and every field after it would stay
    ''' unset.
    ''' </summary>
    Public Sub New(metaDB As metaDB, FRow As DataRow)
        Me.metaDB = metaDB
        Me.Read(FRow)
    End Sub

    ''' <summary>
    ''' Builds a blank form that no table holds yet: a fresh FormId, FormNo 0, the FormData type and
    ''' New Form as both name and title. metaDBTable, the tools, the conditions and the derived
    ''' lists stay empty. Save inserts a new Forms row, since no stored row can match the new Guid.
    ''' </summary>
    Public Sub New(metaDB As metaDB)
        Me.metaDB = metaDB
        Dim ErrMessage As String = ""
        ' FormReadOnly ends as False after the two assignments below. The other fields keep their
        ' type defaults, such as Nothing strings and zero numbers.
        Try
            FormId = Guid.NewGuid()
            FormNo = 0
            FormType = FormTypeDef.FormData
            FormTitle = "New Form"
            FormName = "New Form"
            FormReadOnly = True
            FormReadOnly = False
        Catch ex As Exception
            ' A failure here only shows the exception text; the object is still created with
            ' whatever fields were set before it.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Runs once, from the row constructor, on a fresh instance, so the appended tool and condition
    ''' lists start empty. Every step is inside one Try: the first exception, such as a column
    ''' missing from FRow, shows its text in a message box and ends Read. All later fields then keep
    ''' their type defaults, and GenerateLists may not have run.
    ''' </summary>
    Private Sub Read(ByVal FRow As DataRow)
        Dim ErrMessage As String = ""
        Try
            ' Returns before any field is filled when the FormId item is Nothing, leaving every
            ' field at its type default.
            If IsNothing(FRow("FormId")) Then Exit Sub
            ' Parses the column's text form, so the column may hold a Guid or its string. A DBNull
            ' value gives empty text, which Guid.Parse rejects, so the row is reported through the
            ' catch.
            FormId = Guid.Parse(FRow("FormId").ToString)
            FormNo = CType(nz(FRow("FormNo"), 0), Integer)
            ' Nested nz calls form a fallback chain here and in the lines below: the Name column,
            ' then DBTable, then the literal xxx.
            Name = CType(nz(FRow("Name"), nz(FRow("DBTable"), "xxx")), String)
            ' Title tries Title, then Name, then DBTable, then xxx. Title is null and Name is
            ' "Clients" gives "Clients".
            Title = CType(nz(FRow("Title"), nz(FRow("Name"), nz(FRow("DBTable"), "xxx"))), String)

            FormName = CType(nz(FRow("FormName"), nz(FRow("Name"), nz(FRow("DBTable"), "xxx"))), String)
            ' FormTitle has the longest chain: FormTitle, FormName, Title, Name, DBTable, xxx.
            ' With only Title set to "Sales" it becomes "Sales", while FormName, whose chain skips
            ' Title, falls through to Name or DBTable.
            FormTitle = CType(nz(FRow("FormTitle"), nz(FRow("FormName"), nz(FRow("Title"), nz(FRow("Name"), nz(FRow("DBTable"), "xxx"))))), String)
            FormGroup = CType(nz(FRow("FormGroup"), ""), String)
            ' Example: Table null and DBTable "Orders" gives Table "Orders" and DBTable "Orders";
            ' Table "Sales" and DBTable null gives both "Sales". This line must come before the
            ' DBTable line, which reads the Table value.
            Table = CType(nz(FRow("Table"), nz(FRow("DBTable"), "")), String)
            DBTable = CType(nz(FRow("DBTable"), Table), String)
            ' FormDescription wins when both description columns are set; with both null the
            ' result is an empty string.
            Description = CType(nz(FRow("FormDescription"), nz(FRow("Description"), "")), String)
            FormType = CType(nz(FRow("FormType"), FormTypeDef.FormData), Integer)
            FormClass = CType(nz(FRow("FormClass"), ""), String)
            change(FormClass, ";", ",")
            ' Wraps the class list in commas. Example: "a,b" gets a leading comma, giving ",a,b",
            ' then a trailing comma, giving ",a,b,". An empty value becomes "," after the first
            ' step and stays "," because it already ends with a comma. Trim applies only when a
            ' comma is added.
            If Left(FormClass, 1) <> "," Then
                FormClass = "," & Trim(FormClass)
            End If
            If Right(FormClass, 1) <> "," Then
                FormClass = Trim(FormClass) & ","
            End If
            ' Trim runs on the value nz returns, before the cast to String, so leading and
            ' trailing spaces are removed from the stored URL.
            Url = CType(Trim(nz(FRow("Url"), "")), String)
            UrlActive = CType(nz(FRow("UrlActive"), True), Boolean)
            ' SQLSelect must be read before SQLUpdate below, which can fall back to it.
            SQLSelect = CType(Trim(nz(FRow("SQLSelect"), "")), String)
            SQLSelect2 = CType(Trim(nz(FRow("SQLSelect2"), "")), String)
            SQLSelectDetail = CType(nz(FRow("SQLSelectDetail"), ""), String)
            FormReadOnly = CType(nz(FRow("ReadOnly"), False), Boolean)
            ' Update query chain: the SQLUpdate column, else the DBTable value already computed,
            ' else SQLSelect when that gives an empty string. This depends on DBTable and
            ' SQLSelect being read above.
            SQLUpdate = CType(nz(FRow("SQLUpdate"), DBTable), String)
            If SQLUpdate = "" Then
                SQLUpdate = SQLSelect
            End If
            ' Under Option Compare Text, InStr matches select in any case anywhere in the text. A
            ' bare table name gets the prefix: "Orders" becomes "select top 1 * from Orders". A
            ' full query such as "SELECT a FROM b" is kept as is, and so is any name that contains
            ' those six letters.
            If InStr(SQLUpdate, "Select") = 0 Then
                SQLUpdate = "select top 1 * from " & SQLUpdate
            End If
            SQLUpdate2 = CType(nz(FRow("SQLUpdate2"), ""), String)
            Image = CType(nz(FRow("Image"), ""), String)
            SplitView = CType(nz(FRow("SplitView"), False), Boolean)
            ' A null SplitDistance gives 400, converted to Single.
            SplitDistance = CType(nz(FRow("SplitDistance"), 400), Single)
            Expand = CType(nz(FRow("Expand"), False), Boolean)
            GroupHeaders = CType(nz(FRow("GroupHeaders"), False), Boolean)
            GroupRows = CType(nz(FRow("GroupRows"), False), Boolean)
            GroupColumns = CType(nz(FRow("GroupColumns"), ""), String)
            ' A null DrawingId, ReportId or MBuilderId gives Guid.Empty; a non-null value must
            ' already be a Guid for CType to succeed.
            DrawingId = CType(nz(FRow("DrawingId"), System.Guid.Empty), Guid)
            ReportId = CType(nz(FRow("ReportId"), System.Guid.Empty), Guid)
            MBuilderId = CType(nz(FRow("MBuilderId"), System.Guid.Empty), Guid)
            ' Resolves the table metadata by the Table value, not by DBTable, so the two can
            ' differ when both columns are set.
            metaDBTable = metaDB.TableByName(Table)

            ' GenerateLists clears this list again before refilling it, so the result does not
            ' depend on this call.
            ColumnGroups.Clear()
            ColumnGroup0 = CType(nz(FRow("ColumnGroup0"), ""), String)
            ColumnGroup1 = CType(nz(FRow("ColumnGroup1"), ""), String)
            ColumnGroup2 = CType(nz(FRow("ColumnGroup2"), ""), String)
            ColumnGroup3 = CType(nz(FRow("ColumnGroup3"), ""), String)
            ColumnGroup4 = CType(nz(FRow("ColumnGroup4"), ""), String)
            ColumnGroup5 = CType(nz(FRow("ColumnGroup5"), ""), String)
            ColumnGroup6 = CType(nz(FRow("ColumnGroup6"), ""), String)
            ColumnGroup7 = CType(nz(FRow("ColumnGroup7"), ""), String)
            ColumnGroup8 = CType(nz(FRow("ColumnGroup8"), ""), String)
            ColumnGroup9 = CType(nz(FRow("ColumnGroup9"), ""), String)
            ' Masks and active flags are read only when their first column exists; the others of
            ' each set are assumed present with it. Without them the masks stay Nothing and the
            ' flags False.
            If FRow.Table.Columns.Contains("ColumnGroupMask0") Then
                ColumnGroupMask0 = CType(nz(FRow("ColumnGroupMask0"), ""), String)
                ColumnGroupMask1 = CType(nz(FRow("ColumnGroupMask1"), ""), String)
                ColumnGroupMask2 = CType(nz(FRow("ColumnGroupMask2"), ""), String)
                ColumnGroupMask3 = CType(nz(FRow("ColumnGroupMask3"), ""), String)
                ColumnGroupMask4 = CType(nz(FRow("ColumnGroupMask4"), ""), String)
                ColumnGroupMask5 = CType(nz(FRow("ColumnGroupMask5"), ""), String)
                ColumnGroupMask6 = CType(nz(FRow("ColumnGroupMask6"), ""), String)
                ColumnGroupMask7 = CType(nz(FRow("ColumnGroupMask7"), ""), String)
                ColumnGroupMask8 = CType(nz(FRow("ColumnGroupMask8"), ""), String)
                ColumnGroupMask9 = CType(nz(FRow("ColumnGroupMask9"), ""), String)
            End If
            If FRow.Table.Columns.Contains("ColumnGroupActive0") Then
                ColumnGroupActive0 = CType(nz(FRow("ColumnGroupActive0"), False), Boolean)
                ColumnGroupActive1 = CType(nz(FRow("ColumnGroupActive1"), False), Boolean)
                ColumnGroupActive2 = CType(nz(FRow("ColumnGroupActive2"), False), Boolean)
                ColumnGroupActive3 = CType(nz(FRow("ColumnGroupActive3"), False), Boolean)
                ColumnGroupActive4 = CType(nz(FRow("ColumnGroupActive4"), False), Boolean)
                ColumnGroupActive5 = CType(nz(FRow("ColumnGroupActive5"), False), Boolean)
                ColumnGroupActive6 = CType(nz(FRow("ColumnGroupActive6"), False), Boolean)
                ColumnGroupActive7 = CType(nz(FRow("ColumnGroupActive7"), False), Boolean)
                ColumnGroupActive8 = CType(nz(FRow("ColumnGroupActive8"), False), Boolean)
                ColumnGroupActive9 = CType(nz(FRow("ColumnGroupActive9"), False), Boolean)
            End If
            ' Counts slots that are both non-empty and active, to decide whether the fallback
            ' below is needed.
            Dim I As Integer = 0
            If ColumnGroup0 <> "" AndAlso ColumnGroupActive0 Then I += 1
            If ColumnGroup1 <> "" AndAlso ColumnGroupActive1 Then I += 1
            If ColumnGroup2 <> "" AndAlso ColumnGroupActive2 Then I += 1
            If ColumnGroup3 <> "" AndAlso ColumnGroupActive3 Then I += 1
            If ColumnGroup4 <> "" AndAlso ColumnGroupActive4 Then I += 1
            If ColumnGroup5 <> "" AndAlso ColumnGroupActive5 Then I += 1
            If ColumnGroup6 <> "" AndAlso ColumnGroupActive6 Then I += 1
            If ColumnGroup7 <> "" AndAlso ColumnGroupActive7 Then I += 1
            If ColumnGroup8 <> "" AndAlso ColumnGroupActive8 Then I += 1
            If ColumnGroup9 <> "" AndAlso ColumnGroupActive9 Then I += 1
            If I = 0 Then
                If ColumnGroup0 <> "" Then ColumnGroupActive0 = True
                If ColumnGroup1 <> "" Then ColumnGroupActive1 = True
                If ColumnGroup2 <> "" Then ColumnGroupActive2 = True
                If ColumnGroup3 <> "" Then ColumnGroupActive3 = True
                If ColumnGroup4 <> "" Then ColumnGroupActive4 = True
                If ColumnGroup5 <> "" Then ColumnGroupActive5 = True
                If ColumnGroup6 <> "" Then ColumnGroupActive6 = True
                If ColumnGroup7 <> "" Then ColumnGroupActive7 = True
                If ColumnGroup8 <> "" Then ColumnGroupActive8 = True
                If ColumnGroup9 <> "" Then ColumnGroupActive9 = True
            End If
            ' -999 marks a width that the row does not set.
            ColumnWidth = CType(nz(FRow("ColumnWidth"), -999), Integer)

            ' Cleared here and rebuilt by GenerateLists later in Read.
            RowGroups.Clear()
            RowGroup0 = CType(nz(FRow("RowGroup0"), ""), String)
            RowGroup1 = CType(nz(FRow("RowGroup1"), ""), String)
            RowGroup2 = CType(nz(FRow("RowGroup2"), ""), String)
            RowGroup3 = CType(nz(FRow("RowGroup3"), ""), String)
            RowGroup4 = CType(nz(FRow("RowGroup4"), ""), String)
            RowGroup5 = CType(nz(FRow("RowGroup5"), ""), String)
            RowGroup6 = CType(nz(FRow("RowGroup6"), ""), String)
            RowGroup7 = CType(nz(FRow("RowGroup7"), ""), String)
            RowGroup8 = CType(nz(FRow("RowGroup8"), ""), String)
            RowGroup9 = CType(nz(FRow("RowGroup9"), ""), String)
            RowGroup10 = CType(nz(FRow("RowGroup10"), ""), String)
            RowGroup11 = CType(nz(FRow("RowGroup11"), ""), String)
            RowGroup12 = CType(nz(FRow("RowGroup12"), ""), String)
            RowGroup13 = CType(nz(FRow("RowGroup13"), ""), String)
            RowGroup14 = CType(nz(FRow("RowGroup14"), ""), String)
            ' Unlike the column groups, this writes True into the data row itself for each named
            ' row group whose active flag is null, so the read below sees True. Assigning a value
            ' marks an unchanged DataRow as Modified. These lines index the RowGroupActive columns
            ' directly, outside the Contains check below.
            If RowGroup0 <> "" AndAlso IsDBNull(FRow("RowGroupActive0")) Then FRow("RowGroupActive0") = True
            If RowGroup1 <> "" AndAlso IsDBNull(FRow("RowGroupActive1")) Then FRow("RowGroupActive1") = True
            If RowGroup2 <> "" AndAlso IsDBNull(FRow("RowGroupActive2")) Then FRow("RowGroupActive2") = True
            If RowGroup3 <> "" AndAlso IsDBNull(FRow("RowGroupActive3")) Then FRow("RowGroupActive3") = True
            If RowGroup4 <> "" AndAlso IsDBNull(FRow("RowGroupActive4")) Then FRow("RowGroupActive4") = True
            If RowGroup5 <> "" AndAlso IsDBNull(FRow("RowGroupActive5")) Then FRow("RowGroupActive5") = True
            If RowGroup6 <> "" AndAlso IsDBNull(FRow("RowGroupActive6")) Then FRow("RowGroupActive6") = True
            If RowGroup7 <> "" AndAlso IsDBNull(FRow("RowGroupActive7")) Then FRow("RowGroupActive7") = True
            If RowGroup8 <> "" AndAlso IsDBNull(FRow("RowGroupActive8")) Then FRow("RowGroupActive8") = True
            If RowGroup9 <> "" AndAlso IsDBNull(FRow("RowGroupActive9")) Then FRow("RowGroupActive9") = True
            If RowGroup10 <> "" AndAlso IsDBNull(FRow("RowGroupActive10")) Then FRow("RowGroupActive10") = True
            If RowGroup11 <> "" AndAlso IsDBNull(FRow("RowGroupActive11")) Then FRow("RowGroupActive11") = True
            If RowGroup12 <> "" AndAlso IsDBNull(FRow("RowGroupActive12")) Then FRow("RowGroupActive12") = True
            If RowGroup13 <> "" AndAlso IsDBNull(FRow("RowGroupActive13")) Then FRow("RowGroupActive13") = True
            If RowGroup14 <> "" AndAlso IsDBNull(FRow("RowGroupActive14")) Then FRow("RowGroupActive14") = True

            ' Row masks load only when the RowGroupMask0 column exists, as with the column masks.
            If FRow.Table.Columns.Contains("RowGroupMask0") Then
                RowGroupMask0 = CType(nz(FRow("RowGroupMask0"), ""), String)
                RowGroupMask1 = CType(nz(FRow("RowGroupMask1"), ""), String)
                RowGroupMask2 = CType(nz(FRow("RowGroupMask2"), ""), String)
                RowGroupMask3 = CType(nz(FRow("RowGroupMask3"), ""), String)
                RowGroupMask4 = CType(nz(FRow("RowGroupMask4"), ""), String)
                RowGroupMask5 = CType(nz(FRow("RowGroupMask5"), ""), String)
                RowGroupMask6 = CType(nz(FRow("RowGroupMask6"), ""), String)
                RowGroupMask7 = CType(nz(FRow("RowGroupMask7"), ""), String)
                RowGroupMask8 = CType(nz(FRow("RowGroupMask8"), ""), String)
                RowGroupMask9 = CType(nz(FRow("RowGroupMask9"), ""), String)
                RowGroupMask10 = CType(nz(FRow("RowGroupMask10"), ""), String)
                RowGroupMask11 = CType(nz(FRow("RowGroupMask11"), ""), String)
                RowGroupMask12 = CType(nz(FRow("RowGroupMask12"), ""), String)
                RowGroupMask13 = CType(nz(FRow("RowGroupMask13"), ""), String)
                RowGroupMask14 = CType(nz(FRow("RowGroupMask14"), ""), String)
            End If

            ' After the null flags above were set, a named row group reads as active unless its
            ' flag is stored as False.
            If FRow.Table.Columns.Contains("RowGroupActive0") Then
                RowGroupActive0 = CType(nz(FRow("RowGroupActive0"), False), Boolean)
                RowGroupActive1 = CType(nz(FRow("RowGroupActive1"), False), Boolean)
                RowGroupActive2 = CType(nz(FRow("RowGroupActive2"), False), Boolean)
                RowGroupActive3 = CType(nz(FRow("RowGroupActive3"), False), Boolean)
                RowGroupActive4 = CType(nz(FRow("RowGroupActive4"), False), Boolean)
                RowGroupActive5 = CType(nz(FRow("RowGroupActive5"), False), Boolean)
                RowGroupActive6 = CType(nz(FRow("RowGroupActive6"), False), Boolean)
                RowGroupActive7 = CType(nz(FRow("RowGroupActive7"), False), Boolean)
                RowGroupActive8 = CType(nz(FRow("RowGroupActive8"), False), Boolean)
                RowGroupActive9 = CType(nz(FRow("RowGroupActive9"), False), Boolean)
                RowGroupActive10 = CType(nz(FRow("RowGroupActive10"), False), Boolean)
                RowGroupActive11 = CType(nz(FRow("RowGroupActive11"), False), Boolean)
                RowGroupActive12 = CType(nz(FRow("RowGroupActive12"), False), Boolean)
                RowGroupActive13 = CType(nz(FRow("RowGroupActive13"), False), Boolean)
                RowGroupActive14 = CType(nz(FRow("RowGroupActive14"), False), Boolean)
            End If
            I = 0
            If RowGroup0 <> "" AndAlso RowGroupActive0 Then I += 1
            If RowGroup1 <> "" AndAlso RowGroupActive1 Then I += 1
            If RowGroup2 <> "" AndAlso RowGroupActive2 Then I += 1
            If RowGroup3 <> "" AndAlso RowGroupActive3 Then I += 1
            If RowGroup4 <> "" AndAlso RowGroupActive4 Then I += 1
            If RowGroup5 <> "" AndAlso RowGroupActive5 Then I += 1
            If RowGroup6 <> "" AndAlso RowGroupActive6 Then I += 1
            If RowGroup7 <> "" AndAlso RowGroupActive7 Then I += 1
            If RowGroup8 <> "" AndAlso RowGroupActive8 Then I += 1
            If RowGroup9 <> "" AndAlso RowGroupActive9 Then I += 1
            If RowGroup10 <> "" AndAlso RowGroupActive10 Then I += 1
            If RowGroup11 <> "" AndAlso RowGroupActive11 Then I += 1
            If RowGroup12 <> "" AndAlso RowGroupActive12 Then I += 1
            If RowGroup13 <> "" AndAlso RowGroupActive13 Then I += 1
            If RowGroup14 <> "" AndAlso RowGroupActive14 Then I += 1
            ' Runs only when every named row group has an explicit False flag, and then activates
            ' all of them.
            If I = 0 Then
                If RowGroup0 <> "" Then RowGroupActive0 = True
                If RowGroup1 <> "" Then RowGroupActive1 = True
                If RowGroup2 <> "" Then RowGroupActive2 = True
                If RowGroup3 <> "" Then RowGroupActive3 = True
                If RowGroup4 <> "" Then RowGroupActive4 = True
                If RowGroup5 <> "" Then RowGroupActive5 = True
                If RowGroup6 <> "" Then RowGroupActive6 = True
                If RowGroup7 <> "" Then RowGroupActive7 = True
                If RowGroup8 <> "" Then RowGroupActive8 = True
                If RowGroup9 <> "" Then RowGroupActive9 = True
                If RowGroup10 <> "" Then RowGroupActive10 = True
                If RowGroup11 <> "" Then RowGroupActive11 = True
                If RowGroup12 <> "" Then RowGroupActive12 = True
                If RowGroup13 <> "" Then RowGroupActive13 = True
                If RowGroup14 <> "" Then RowGroupActive14 = True
            End If

            ' Sort values default to 0 for null columns and are read for all fifteen slots whether
            ' active or not.
            RowGroupSort0 = CType(nz(FRow("RowGroupSort0"), 0), Integer)
            RowGroupSort1 = CType(nz(FRow("RowGroupSort1"), 0), Integer)
            RowGroupSort2 = CType(nz(FRow("RowGroupSort2"), 0), Integer)
            RowGroupSort3 = CType(nz(FRow("RowGroupSort3"), 0), Integer)
            RowGroupSort4 = CType(nz(FRow("RowGroupSort4"), 0), Integer)
            RowGroupSort5 = CType(nz(FRow("RowGroupSort5"), 0), Integer)
            RowGroupSort6 = CType(nz(FRow("RowGroupSort6"), 0), Integer)
            RowGroupSort7 = CType(nz(FRow("RowGroupSort7"), 0), Integer)
            RowGroupSort8 = CType(nz(FRow("RowGroupSort8"), 0), Integer)
            RowGroupSort9 = CType(nz(FRow("RowGroupSort9"), 0), Integer)
            RowGroupSort10 = CType(nz(FRow("RowGroupSort10"), 0), Integer)
            RowGroupSort11 = CType(nz(FRow("RowGroupSort11"), 0), Integer)
            RowGroupSort12 = CType(nz(FRow("RowGroupSort12"), 0), Integer)
            RowGroupSort13 = CType(nz(FRow("RowGroupSort13"), 0), Integer)
            RowGroupSort14 = CType(nz(FRow("RowGroupSort14"), 0), Integer)

            ' Header widths default to -999 for null columns, as ColumnWidth does.
            RowHeaderWidth0 = CType(nz(FRow("RowHeaderWidth0"), -999), Integer)
            RowHeaderWidth1 = CType(nz(FRow("RowHeaderWidth1"), -999), Integer)
            RowHeaderWidth2 = CType(nz(FRow("RowHeaderWidth2"), -999), Integer)
            RowHeaderWidth3 = CType(nz(FRow("RowHeaderWidth3"), -999), Integer)
            RowHeaderWidth4 = CType(nz(FRow("RowHeaderWidth4"), -999), Integer)
            RowHeaderWidth5 = CType(nz(FRow("RowHeaderWidth5"), -999), Integer)
            RowHeaderWidth6 = CType(nz(FRow("RowHeaderWidth6"), -999), Integer)
            RowHeaderWidth7 = CType(nz(FRow("RowHeaderWidth7"), -999), Integer)
            RowHeaderWidth8 = CType(nz(FRow("RowHeaderWidth8"), -999), Integer)
            RowHeaderWidth9 = CType(nz(FRow("RowHeaderWidth9"), -999), Integer)
            RowHeaderWidth10 = CType(nz(FRow("RowHeaderWidth10"), -999), Integer)
            RowHeaderWidth11 = CType(nz(FRow("RowHeaderWidth11"), -999), Integer)
            RowHeaderWidth12 = CType(nz(FRow("RowHeaderWidth12"), -999), Integer)
            RowHeaderWidth13 = CType(nz(FRow("RowHeaderWidth13"), -999), Integer)
            RowHeaderWidth14 = CType(nz(FRow("RowHeaderWidth14"), -999), Integer)

            DateGroup = CType(nz(FRow("DateGroup"), ""), String)

            ' Each value slot reads column, mask and format as strings, with an empty string for
            ' null.
            ValueColumn0 = CType(nz(FRow("ValueColumn0"), ""), String)
            ValueMask0 = CType(nz(FRow("ValueMask0"), ""), String)
            ValueFormat0 = CType(nz(FRow("ValueFormat0"), ""), String)
            ValueAggregateFunction0 = CType(nz(FRow("ValueAggregateFunction0"), 4), Integer) ' 4=sum

            ValueColumn1 = CType(nz(FRow("ValueColumn1"), ""), String)
            ValueMask1 = CType(nz(FRow("ValueMask1"), ""), String)
            ValueFormat1 = CType(nz(FRow("ValueFormat1"), ""), String)
            ValueAggregateFunction1 = CType(nz(FRow("ValueAggregateFunction1"), 4), Integer) '4=sum

            ValueColumn2 = CType(nz(FRow("ValueColumn2"), ""), String)
            ValueMask2 = CType(nz(FRow("ValueMask2"), ""), String)
            ValueFormat2 = CType(nz(FRow("ValueFormat2"), ""), String)
            ValueAggregateFunction2 = CType(nz(FRow("ValueAggregateFunction2"), 4), Integer) '4=sum

            ValueColumn3 = CType(nz(FRow("ValueColumn3"), ""), String)
            ValueMask3 = CType(nz(FRow("ValueMask3"), ""), String)
            ValueFormat3 = CType(nz(FRow("ValueFormat3"), ""), String)
            ValueAggregateFunction3 = CType(nz(FRow("ValueAggregateFunction3"), 4), Integer) '4=sum

            ValueColumn4 = CType(nz(FRow("ValueColumn4"), ""), String)
            ValueMask4 = CType(nz(FRow("ValueMask4"), ""), String)
            ValueFormat4 = CType(nz(FRow("ValueFormat4"), ""), String)
            ValueAggregateFunction4 = CType(nz(FRow("ValueAggregateFunction4"), 4), Integer) ' 4=sum

            ValueKeyList = CType(nz(FRow("ValueKeyList"), ""), String)

            ' Called only after all group slots, masks, flags, sorts and widths are final, so the
            ' lists reflect the fallback activation. The map fields read afterwards do not affect
            ' the lists.
            GenerateLists()


            ' Map fields default to -999 for numbers, an empty string for column names and False
            ' for MapEdit.
            MapShapeType = CType(nz(FRow("MapShapeType"), -999), Integer)
            MapXColumn = CType(nz(FRow("MapXColumn"), ""), String)
            MapYColumn = CType(nz(FRow("MapYColumn"), ""), String)
            MapX1Column = CType(nz(FRow("MapX1Column"), ""), String)
            MapY1Column = CType(nz(FRow("MapY1Column"), ""), String)
            MapX2Column = CType(nz(FRow("MapX2Column"), ""), String)
            MapY2Column = CType(nz(FRow("MapY2Column"), ""), String)
            MapWKTColumn = CType(nz(FRow("MapWKTColumn"), ""), String)
            MapXFactor = CType(nz(FRow("MapXFactor"), -999), Double)
            MapYFactor = CType(nz(FRow("MapYFactor"), -999), Double)
            MapValueColumn = CType(nz(FRow("MapValueColumn"), ""), String)
            MapValueScale = CType(nz(FRow("MapValueScale"), -999), Double)

            MapLabelColumn = CType(nz(FRow("MapLabelColumn"), ""), String)
            MapEdit = CType(nz(FRow("MapEdit"), False), Boolean)

            FormHelp = CType(nz(FRow("FormHelp"), ""), String)

            Dim CRows() As DataRow
            Dim CRow As DataRow
            ' GetChildRows needs a DataRelation named FormTools in FRow's DataSet; without it, it
            ' throws, and the catch ends Read before the conditions load.
            CRows = FRow.GetChildRows("FormTools")
            For Each CRow In CRows
                metaFormTools.Add(New metaFormTool(Me, CRow))
            Next
            ' Conditions come through the FormConditions relation in the same way, after all tools
            ' are added.
            CRows = FRow.GetChildRows("FormConditions")
            For Each CRow In CRows
                metaFormConditions.Add(New metaFormCondition(Me, CRow))
            Next

        Catch ex As Exception
            ' Shows the full exception text. Fields set before the failing line keep their values
            ' and the rest keep defaults.
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the derived lists from the slot fields, keeping slot order and skipping any slot
    ''' whose name is empty or whose flag is off. Example: column slot 0 "A" active, slot 1 empty,
    ''' slot 2 "C" active gives ColumnGroups [A, C] and ColumnGroupMasks [ColumnGroupMask0,
    ''' ColumnGroupMask2]. Callers that change slots or flags after Read call it again to refresh
    ''' the lists.
    ''' </summary>
    Public Sub GenerateLists()
        Try
            ColumnGroups.Clear()
            If ColumnGroup0 <> "" AndAlso ColumnGroupActive0 Then ColumnGroups.Add(ColumnGroup0)
            If ColumnGroup1 <> "" AndAlso ColumnGroupActive1 Then ColumnGroups.Add(ColumnGroup1)
            If ColumnGroup2 <> "" AndAlso ColumnGroupActive2 Then ColumnGroups.Add(ColumnGroup2)
            If ColumnGroup3 <> "" AndAlso ColumnGroupActive3 Then ColumnGroups.Add(ColumnGroup3)
            If ColumnGroup4 <> "" AndAlso ColumnGroupActive4 Then ColumnGroups.Add(ColumnGroup4)
            If ColumnGroup5 <> "" AndAlso ColumnGroupActive5 Then ColumnGroups.Add(ColumnGroup5)
            If ColumnGroup6 <> "" AndAlso ColumnGroupActive6 Then ColumnGroups.Add(ColumnGroup6)
            If ColumnGroup7 <> "" AndAlso ColumnGroupActive7 Then ColumnGroups.Add(ColumnGroup7)
            If ColumnGroup8 <> "" AndAlso ColumnGroupActive8 Then ColumnGroups.Add(ColumnGroup8)
            If ColumnGroup9 <> "" AndAlso ColumnGroupActive9 Then ColumnGroups.Add(ColumnGroup9)

            ' Uses exactly the same test as the ColumnGroups block, so the two lists have the same
            ' length and matching positions; changing one test without the other would misalign
            ' masks and groups.
            ColumnGroupMasks.Clear()
            If ColumnGroup0 <> "" AndAlso ColumnGroupActive0 Then ColumnGroupMasks.Add(ColumnGroupMask0)
            If ColumnGroup1 <> "" AndAlso ColumnGroupActive1 Then ColumnGroupMasks.Add(ColumnGroupMask1)
            If ColumnGroup2 <> "" AndAlso ColumnGroupActive2 Then ColumnGroupMasks.Add(ColumnGroupMask2)
            If ColumnGroup3 <> "" AndAlso ColumnGroupActive3 Then ColumnGroupMasks.Add(ColumnGroupMask3)
            If ColumnGroup4 <> "" AndAlso ColumnGroupActive4 Then ColumnGroupMasks.Add(ColumnGroupMask4)
            If ColumnGroup5 <> "" AndAlso ColumnGroupActive5 Then ColumnGroupMasks.Add(ColumnGroupMask5)
            If ColumnGroup6 <> "" AndAlso ColumnGroupActive6 Then ColumnGroupMasks.Add(ColumnGroupMask6)
            If ColumnGroup7 <> "" AndAlso ColumnGroupActive7 Then ColumnGroupMasks.Add(ColumnGroupMask7)
            If ColumnGroup8 <> "" AndAlso ColumnGroupActive8 Then ColumnGroupMasks.Add(ColumnGroupMask8)
            If ColumnGroup9 <> "" AndAlso ColumnGroupActive9 Then ColumnGroupMasks.Add(ColumnGroupMask9)

            ' Row group names for the active slots, in slot order 0 to 14.
            RowGroups.Clear()
            If RowGroup0 <> "" AndAlso RowGroupActive0 Then RowGroups.Add(RowGroup0)
            If RowGroup1 <> "" AndAlso RowGroupActive1 Then RowGroups.Add(RowGroup1)
            If RowGroup2 <> "" AndAlso RowGroupActive2 Then RowGroups.Add(RowGroup2)
            If RowGroup3 <> "" AndAlso RowGroupActive3 Then RowGroups.Add(RowGroup3)
            If RowGroup4 <> "" AndAlso RowGroupActive4 Then RowGroups.Add(RowGroup4)
            If RowGroup5 <> "" AndAlso RowGroupActive5 Then RowGroups.Add(RowGroup5)
            If RowGroup6 <> "" AndAlso RowGroupActive6 Then RowGroups.Add(RowGroup6)
            If RowGroup7 <> "" AndAlso RowGroupActive7 Then RowGroups.Add(RowGroup7)
            If RowGroup8 <> "" AndAlso RowGroupActive8 Then RowGroups.Add(RowGroup8)
            If RowGroup9 <> "" AndAlso RowGroupActive9 Then RowGroups.Add(RowGroup9)
            If RowGroup10 <> "" AndAlso RowGroupActive10 Then RowGroups.Add(RowGroup10)
            If RowGroup11 <> "" AndAlso RowGroupActive11 Then RowGroups.Add(RowGroup11)
            If RowGroup12 <> "" AndAlso RowGroupActive12 Then RowGroups.Add(RowGroup12)
            If RowGroup13 <> "" AndAlso RowGroupActive13 Then RowGroups.Add(RowGroup13)
            If RowGroup14 <> "" AndAlso RowGroupActive14 Then RowGroups.Add(RowGroup14)

            ' Masks of the active row slots, aligned by position with RowGroups.
            RowGroupMasks.Clear()
            If RowGroup0 <> "" AndAlso RowGroupActive0 Then RowGroupMasks.Add(RowGroupMask0)
            If RowGroup1 <> "" AndAlso RowGroupActive1 Then RowGroupMasks.Add(RowGroupMask1)
            If RowGroup2 <> "" AndAlso RowGroupActive2 Then RowGroupMasks.Add(RowGroupMask2)
            If RowGroup3 <> "" AndAlso RowGroupActive3 Then RowGroupMasks.Add(RowGroupMask3)
            If RowGroup4 <> "" AndAlso RowGroupActive4 Then RowGroupMasks.Add(RowGroupMask4)
            If RowGroup5 <> "" AndAlso RowGroupActive5 Then RowGroupMasks.Add(RowGroupMask5)
            If RowGroup6 <> "" AndAlso RowGroupActive6 Then RowGroupMasks.Add(RowGroupMask6)
            If RowGroup7 <> "" AndAlso RowGroupActive7 Then RowGroupMasks.Add(RowGroupMask7)
            If RowGroup8 <> "" AndAlso RowGroupActive8 Then RowGroupMasks.Add(RowGroupMask8)
            If RowGroup9 <> "" AndAlso RowGroupActive9 Then RowGroupMasks.Add(RowGroupMask9)
            If RowGroup10 <> "" AndAlso RowGroupActive10 Then RowGroupMasks.Add(RowGroupMask10)
            If RowGroup11 <> "" AndAlso RowGroupActive11 Then RowGroupMasks.Add(RowGroupMask11)
            If RowGroup12 <> "" AndAlso RowGroupActive12 Then RowGroupMasks.Add(RowGroupMask12)
            If RowGroup13 <> "" AndAlso RowGroupActive13 Then RowGroupMasks.Add(RowGroupMask13)
            If RowGroup14 <> "" AndAlso RowGroupActive14 Then RowGroupMasks.Add(RowGroupMask14)

            ' Sort values of the active row slots, aligned by position with RowGroups.
            RowGroupSorts.Clear()
            If RowGroup0 <> "" AndAlso RowGroupActive0 Then RowGroupSorts.Add(RowGroupSort0)
            If RowGroup1 <> "" AndAlso RowGroupActive1 Then RowGroupSorts.Add(RowGroupSort1)
            If RowGroup2 <> "" AndAlso RowGroupActive2 Then RowGroupSorts.Add(RowGroupSort2)
            If RowGroup3 <> "" AndAlso RowGroupActive3 Then RowGroupSorts.Add(RowGroupSort3)
            If RowGroup4 <> "" AndAlso RowGroupActive4 Then RowGroupSorts.Add(RowGroupSort4)
            If RowGroup5 <> "" AndAlso RowGroupActive5 Then RowGroupSorts.Add(RowGroupSort5)
            If RowGroup6 <> "" AndAlso RowGroupActive6 Then RowGroupSorts.Add(RowGroupSort6)
            If RowGroup7 <> "" AndAlso RowGroupActive7 Then RowGroupSorts.Add(RowGroupSort7)
            If RowGroup8 <> "" AndAlso RowGroupActive8 Then RowGroupSorts.Add(RowGroupSort8)
            If RowGroup9 <> "" AndAlso RowGroupActive9 Then RowGroupSorts.Add(RowGroupSort9)
            If RowGroup10 <> "" AndAlso RowGroupActive10 Then RowGroupSorts.Add(RowGroupSort10)
            If RowGroup11 <> "" AndAlso RowGroupActive11 Then RowGroupSorts.Add(RowGroupSort11)
            If RowGroup12 <> "" AndAlso RowGroupActive12 Then RowGroupSorts.Add(RowGroupSort12)
            If RowGroup13 <> "" AndAlso RowGroupActive13 Then RowGroupSorts.Add(RowGroupSort13)
            If RowGroup14 <> "" AndAlso RowGroupActive14 Then RowGroupSorts.Add(RowGroupSort14)

            ' Header widths of the active row slots, aligned by position with RowGroups; an unset
            ' width appears as -999.
            RowHeaderWidths.Clear()
            If RowGroup0 <> "" AndAlso RowGroupActive0 Then RowHeaderWidths.Add(RowHeaderWidth0)
            If RowGroup1 <> "" AndAlso RowGroupActive1 Then RowHeaderWidths.Add(RowHeaderWidth1)
            If RowGroup2 <> "" AndAlso RowGroupActive2 Then RowHeaderWidths.Add(RowHeaderWidth2)
            If RowGroup3 <> "" AndAlso RowGroupActive3 Then RowHeaderWidths.Add(RowHeaderWidth3)
            If RowGroup4 <> "" AndAlso RowGroupActive4 Then RowHeaderWidths.Add(RowHeaderWidth4)
            If RowGroup5 <> "" AndAlso RowGroupActive5 Then RowHeaderWidths.Add(RowHeaderWidth5)
            If RowGroup6 <> "" AndAlso RowGroupActive6 Then RowHeaderWidths.Add(RowHeaderWidth6)
            If RowGroup7 <> "" AndAlso RowGroupActive7 Then RowHeaderWidths.Add(RowHeaderWidth7)
            If RowGroup8 <> "" AndAlso RowGroupActive8 Then RowHeaderWidths.Add(RowHeaderWidth8)
            If RowGroup9 <> "" AndAlso RowGroupActive9 Then RowHeaderWidths.Add(RowHeaderWidth9)
            If RowGroup10 <> "" AndAlso RowGroupActive10 Then RowHeaderWidths.Add(RowHeaderWidth10)
            If RowGroup11 <> "" AndAlso RowGroupActive11 Then RowHeaderWidths.Add(RowHeaderWidth11)
            If RowGroup12 <> "" AndAlso RowGroupActive12 Then RowHeaderWidths.Add(RowHeaderWidth12)
            If RowGroup13 <> "" AndAlso RowGroupActive13 Then RowHeaderWidths.Add(RowHeaderWidth13)
            If RowGroup14 <> "" AndAlso RowGroupActive14 Then RowHeaderWidths.Add(RowHeaderWidth14)
        Catch ex As Exception
            ' An exception here leaves the lists partly rebuilt, because each list is cleared just
            ' before it is filled.
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Persists the form in two steps: the Forms row keyed by FormId, then the FormDescriptions row
    ''' keyed by FormId and metaDB.Setup. Each step finds or creates its row, fills it and saves it
    ''' through dbTable before the next step starts.
    ''' </summary>
    Public Sub Save(Optional ByVal ErrMessage As String = "")
        ' ErrMessage is passed ByVal, so text that the dbTable calls place in it stays within this
        ' method and the caller's variable keeps its value.
        ErrMessage = ""
        Try
            ' FormId text consists of hexadecimal digits and hyphens, so it is placed between
            ' quotes as is; the Setup text below, which can contain anything, has its quotes
            ' doubled.
            Dim dbT As New dbTable(metaDB.ConnectSystem, "Select * From Forms Where FormId = '" & FormId.ToString() & "'", "Forms", True, False, ErrMessage, Nothing)
            Dim dT As DataTable = dbT.DataTable
            ' No stored row for this FormId, as after the parameterless constructor, so a new row
            ' is added and filled in the loop below, and Save inserts it.
            If dbT.RowCount = 0 Then
                Dim dR As DataRow = dT.NewRow
                dT.Rows.Add(dR)
            End If
            Dim DRow As DataRow
            ' Fills every row the query returned through UpdateRow; with one row per FormId this
            ' is the single stored row or the one just added.
            For Each DRow In dT.Rows
                UpdateRow(DRow)
            Next
            dbT.Save(ErrMessage)

            ' Quotes in Setup are doubled for the SQL literal: a setup named a'b becomes 'a''b'.
            ' An exception in the Forms step above skips this step entirely.
            Dim dbD As New dbTable(metaDB.ConnectSystem, "Select * From FormDescriptions Where FormId = '" & FormId.ToString() & "' And Setup = '" & Replace(metaDB.Setup, "'", "''") & "'", "FormDescriptions", True, False, ErrMessage, Nothing)
            Dim dD As DataTable = dbD.DataTable
            If dbD.RowCount = 0 Then
                Dim dR As DataRow = dD.NewRow
                dD.Rows.Add(dR)
            End If
            For Each DRow In dD.Rows
                ' Setup and FormId are written even on an existing row, which also gives a newly
                ' added row its key values.
                DRow("Setup") = metaDB.Setup
                DRow("FormId") = FormId
                ' Stores FormName and FormTitle here, while the Forms row gets Name and Title, so
                ' the two tables can hold different names for the same form.
                DRow("Name") = nulv(FormName, "")
                DRow("Title") = nulv(FormTitle, "")
                DRow("Description") = nulv(Description, "")
            Next
            dbD.Save(ErrMessage)

        Catch ex As Exception
            ' The exception is shown and Save returns; a failure in the second step leaves the
            ' Forms row already saved.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies every setting into FRow by column name, so the target table must contain all of these
    ''' columns, including the mask and active columns that Read treats as optional. Any missing
    ''' column throws on its line, the catch shows it, and the columns after it stay unwritten.
    ''' </summary>
    Public Sub UpdateRow(ByVal FRow As DataRow)
        Try
            ' DBFormat comes from metaDB, not from this form's own DBFormat property.
            FRow("DBFormat") = nulv(metaDB.DBFormat, "")
            FRow("FormId") = nulv(FormId, System.Guid.Empty)
            FRow("FormNo") = nulv(FormNo, -999)
            FRow("Name") = nulv(Name, "")
            FRow("Title") = nulv(Title, "")
            FRow("Description") = nulv(Description, "")

            FRow("FormGroup") = nulv(FormGroup, "")
            FRow("Table") = nulv(Table, "")
            FRow("DBTable") = nulv(DBTable, "")
            ' FormType is written as its plain Integer, so a FormTypeDef value such as FormFolder
            ' is stored as 10.
            FRow("FormType") = FormType
            ' The comma-wrapped form from Read round-trips: ",a,b," already starts and ends with a
            ' comma, so the next Read leaves it unchanged.
            FRow("FormClass") = nulv(FormClass, "")
            FRow("Url") = nulv(Url, "")
            FRow("UrlActive") = UrlActive

            FRow("SQLSelect") = nulv(SQLSelect, "")
            FRow("SQLSelect2") = nulv(SQLSelect2, "")
            FRow("SQLSelectDetail") = nulv(SQLSelectDetail, "")
            FRow("ReadOnly") = FormReadOnly
            ' The expanded query is stored. "select top 1 * from Orders" already contains select,
            ' so the next Read keeps it unchanged rather than prefixing it again.
            FRow("SQLUpdate") = nulv(SQLUpdate, "")
            FRow("SQLUpdate2") = nulv(SQLUpdate2, "")
            FRow("Image") = nulv(Image, "")
            FRow("SplitView") = SplitView
            ' SplitDistance is written as its Single value; after Read it holds 400 when the row
            ' had none.
            FRow("SplitDistance") = nulv(SplitDistance, -999)
            FRow("Expand") = Expand

            FRow("GroupHeaders") = GroupHeaders
            FRow("GroupRows") = GroupRows
            FRow("GroupColumns") = GroupColumns
            FRow("DrawingId") = nulv(DrawingId, System.Guid.Empty)
            FRow("ReportId") = nulv(ReportId, System.Guid.Empty)
            FRow("MBuilderId") = nulv(MBuilderId, System.Guid.Empty)

            FRow("ColumnGroup0") = nulv(ColumnGroup0, "")
            FRow("ColumnGroup1") = nulv(ColumnGroup1, "")
            FRow("ColumnGroup2") = nulv(ColumnGroup2, "")
            FRow("ColumnGroup3") = nulv(ColumnGroup3, "")
            FRow("ColumnGroup4") = nulv(ColumnGroup4, "")
            FRow("ColumnGroup5") = nulv(ColumnGroup5, "")
            FRow("ColumnGroup6") = nulv(ColumnGroup6, "")
            FRow("ColumnGroup7") = nulv(ColumnGroup7, "")
            FRow("ColumnGroup8") = nulv(ColumnGroup8, "")
            FRow("ColumnGroup9") = nulv(ColumnGroup9, "")
            FRow("ColumnGroupMask0") = nulv(ColumnGroupMask0, "")
            FRow("ColumnGroupMask1") = nulv(ColumnGroupMask1, "")
            FRow("ColumnGroupMask2") = nulv(ColumnGroupMask2, "")
            FRow("ColumnGroupMask3") = nulv(ColumnGroupMask3, "")
            FRow("ColumnGroupMask4") = nulv(ColumnGroupMask4, "")
            FRow("ColumnGroupMask5") = nulv(ColumnGroupMask5, "")
            FRow("ColumnGroupMask6") = nulv(ColumnGroupMask6, "")
            FRow("ColumnGroupMask7") = nulv(ColumnGroupMask7, "")
            FRow("ColumnGroupMask8") = nulv(ColumnGroupMask8, "")
            FRow("ColumnGroupMask9") = nulv(ColumnGroupMask9, "")
            ' Writes the flags as they stand after Read, so column groups that the fallback
            ' switched on are stored as True and count as explicit on the next load.
            FRow("ColumnGroupActive0") = ColumnGroupActive0
            FRow("ColumnGroupActive1") = ColumnGroupActive1
            FRow("ColumnGroupActive2") = ColumnGroupActive2
            FRow("ColumnGroupActive3") = ColumnGroupActive3
            FRow("ColumnGroupActive4") = ColumnGroupActive4
            FRow("ColumnGroupActive5") = ColumnGroupActive5
            FRow("ColumnGroupActive6") = ColumnGroupActive6
            FRow("ColumnGroupActive7") = ColumnGroupActive7
            FRow("ColumnGroupActive8") = ColumnGroupActive8
            FRow("ColumnGroupActive9") = ColumnGroupActive9
            FRow("ColumnWidth") = nulv(ColumnWidth, -999)

            FRow("RowGroup0") = nulv(RowGroup0, "")
            FRow("RowGroup1") = nulv(RowGroup1, "")
            FRow("RowGroup2") = nulv(RowGroup2, "")
            FRow("RowGroup3") = nulv(RowGroup3, "")
            FRow("RowGroup4") = nulv(RowGroup4, "")
            FRow("RowGroup5") = nulv(RowGroup5, "")
            FRow("RowGroup6") = nulv(RowGroup6, "")
            FRow("RowGroup7") = nulv(RowGroup7, "")
            FRow("RowGroup8") = nulv(RowGroup8, "")
            FRow("RowGroup9") = nulv(RowGroup9, "")
            FRow("RowGroup10") = nulv(RowGroup10, "")
            FRow("RowGroup11") = nulv(RowGroup11, "")
            FRow("RowGroup12") = nulv(RowGroup12, "")
            FRow("RowGroup13") = nulv(RowGroup13, "")
            FRow("RowGroup14") = nulv(RowGroup14, "")
            FRow("RowGroupMask0") = nulv(RowGroupMask0, "")
            FRow("RowGroupMask1") = nulv(RowGroupMask1, "")
            FRow("RowGroupMask2") = nulv(RowGroupMask2, "")
            FRow("RowGroupMask3") = nulv(RowGroupMask3, "")
            FRow("RowGroupMask4") = nulv(RowGroupMask4, "")
            FRow("RowGroupMask5") = nulv(RowGroupMask5, "")
            FRow("RowGroupMask6") = nulv(RowGroupMask6, "")
            FRow("RowGroupMask7") = nulv(RowGroupMask7, "")
            FRow("RowGroupMask8") = nulv(RowGroupMask8, "")
            FRow("RowGroupMask9") = nulv(RowGroupMask9, "")
            FRow("RowGroupMask10") = nulv(RowGroupMask10, "")
            FRow("RowGroupMask11") = nulv(RowGroupMask11, "")
            FRow("RowGroupMask12") = nulv(RowGroupMask12, "")
            FRow("RowGroupMask13") = nulv(RowGroupMask13, "")
            FRow("RowGroupMask14") = nulv(RowGroupMask14, "")
            ' Row flags are written after Read set the null ones for named groups, so those become
            ' stored True values.
            FRow("RowGroupActive0") = RowGroupActive0
            FRow("RowGroupActive1") = RowGroupActive1
            FRow("RowGroupActive2") = RowGroupActive2
            FRow("RowGroupActive3") = RowGroupActive3
            FRow("RowGroupActive4") = RowGroupActive4
            FRow("RowGroupActive5") = RowGroupActive5
            FRow("RowGroupActive6") = RowGroupActive6
            FRow("RowGroupActive7") = RowGroupActive7
            FRow("RowGroupActive8") = RowGroupActive8
            FRow("RowGroupActive9") = RowGroupActive9
            FRow("RowGroupActive10") = RowGroupActive10
            FRow("RowGroupActive11") = RowGroupActive11
            FRow("RowGroupActive12") = RowGroupActive12
            FRow("RowGroupActive13") = RowGroupActive13
            FRow("RowGroupActive14") = RowGroupActive14

            ' Sort values are written for all fifteen slots, active or not.
            FRow("RowGroupSort0") = nulv(RowGroupSort0, "")
            FRow("RowGroupSort1") = nulv(RowGroupSort1, "")
            FRow("RowGroupSort2") = nulv(RowGroupSort2, "")
            FRow("RowGroupSort3") = nulv(RowGroupSort3, "")
            FRow("RowGroupSort4") = nulv(RowGroupSort4, "")
            FRow("RowGroupSort5") = nulv(RowGroupSort5, "")
            FRow("RowGroupSort6") = nulv(RowGroupSort6, "")
            FRow("RowGroupSort7") = nulv(RowGroupSort7, "")
            FRow("RowGroupSort8") = nulv(RowGroupSort8, "")
            FRow("RowGroupSort9") = nulv(RowGroupSort9, "")
            FRow("RowGroupSort10") = nulv(RowGroupSort10, "")
            FRow("RowGroupSort11") = nulv(RowGroupSort11, "")
            FRow("RowGroupSort12") = nulv(RowGroupSort12, "")
            FRow("RowGroupSort13") = nulv(RowGroupSort13, "")
            FRow("RowGroupSort14") = nulv(RowGroupSort14, "")

            ' Widths still at -999 are stored as -999, which Read treats the same as a null
            ' column.
            FRow("RowHeaderWidth0") = nulv(RowHeaderWidth0, -999)
            FRow("RowHeaderWidth1") = nulv(RowHeaderWidth1, -999)
            FRow("RowHeaderWidth2") = nulv(RowHeaderWidth2, -999)
            FRow("RowHeaderWidth3") = nulv(RowHeaderWidth3, -999)
            FRow("RowHeaderWidth4") = nulv(RowHeaderWidth4, -999)
            FRow("RowHeaderWidth5") = nulv(RowHeaderWidth5, -999)
            FRow("RowHeaderWidth6") = nulv(RowHeaderWidth6, -999)
            FRow("RowHeaderWidth7") = nulv(RowHeaderWidth7, -999)
            FRow("RowHeaderWidth8") = nulv(RowHeaderWidth8, -999)
            FRow("RowHeaderWidth9") = nulv(RowHeaderWidth9, -999)
            FRow("RowHeaderWidth10") = nulv(RowHeaderWidth10, -999)
            FRow("RowHeaderWidth11") = nulv(RowHeaderWidth11, -999)
            FRow("RowHeaderWidth12") = nulv(RowHeaderWidth12, -999)
            FRow("RowHeaderWidth13") = nulv(RowHeaderWidth13, -999)
            FRow("RowHeaderWidth14") = nulv(RowHeaderWidth14, -999)

            FRow("DateGroup") = nulv(DateGroup, "")

            FRow("ValueColumn0") = nulv(ValueColumn0, "")
            FRow("ValueMask0") = nulv(ValueMask0, "")
            FRow("ValueFormat0") = nulv(ValueFormat0, "")
            ' Writes the stored code as is; only Read turns a null code into 4.
            FRow("ValueAggregateFunction0") = nulv(ValueAggregateFunction0, -999) ' 4=sum

            FRow("ValueColumn1") = nulv(ValueColumn1, "")
            FRow("ValueMask1") = nulv(ValueMask1, "")
            FRow("ValueFormat1") = nulv(ValueFormat1, "")
            FRow("ValueAggregateFunction1") = nulv(ValueAggregateFunction1, -999) '4=sum

            FRow("ValueColumn2") = nulv(ValueColumn2, "")
            FRow("ValueMask2") = nulv(ValueMask2, "")
            FRow("ValueFormat2") = nulv(ValueFormat2, "")
            FRow("ValueAggregateFunction2") = nulv(ValueAggregateFunction2, -999) '4=sum

            FRow("ValueColumn3") = nulv(ValueColumn3, "")
            FRow("ValueMask3") = nulv(ValueMask3, "")
            FRow("ValueFormat3") = nulv(ValueFormat3, "")
            FRow("ValueAggregateFunction3") = nulv(ValueAggregateFunction3, -999) '4=sum

            FRow("ValueColumn4") = nulv(ValueColumn4, "")
            FRow("ValueMask4") = nulv(ValueMask4, "")
            FRow("ValueFormat4") = nulv(ValueFormat4, "")
            FRow("ValueAggregateFunction4") = nulv(ValueAggregateFunction4, -999) ' 4=sum

            FRow("ValueKeyList") = nulv(ValueKeyList, "")

            ' Map settings are written as loaded or assigned, including their -999 defaults.
            FRow("MapShapeType") = nulv(MapShapeType, -999)
            FRow("MapXColumn") = nulv(MapXColumn, "")
            FRow("MapYColumn") = nulv(MapYColumn, "")
            FRow("MapX1Column") = nulv(MapX1Column, "")
            FRow("MapY1Column") = nulv(MapY1Column, "")
            FRow("MapX2Column") = nulv(MapX2Column, "")
            FRow("MapY2Column") = nulv(MapY2Column, "")
            FRow("MapWKTColumn") = nulv(MapWKTColumn, "")
            FRow("MapXFactor") = nulv(MapXFactor, -999)
            FRow("MapYFactor") = nulv(MapYFactor, -999)
            FRow("MapValueColumn") = nulv(MapValueColumn, "")
            FRow("MapValueScale") = nulv(MapValueScale, -999)
            FRow("MapLabelColumn") = nulv(MapLabelColumn, "")
            FRow("MapEdit") = MapEdit

            ' FormHelp is the last column written; an earlier failing column stops the copy before
            ' it.
            FRow("FormHelp") = nulv(FormHelp, "")

        Catch ex As Exception
            ' The message box is the only report; the caller gets no return value showing whether
            ' every column was written.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a predicate for List(Of metaForm) searches such as Find or FindIndex, for example
    ''' forms.Find(metaForm.FindByFormId(id)) returns the first form whose FormId equals id, or
    ''' Nothing when none matches.
    ''' </summary>
    Shared Function FindByFormId(ByVal FormId As Guid) As Predicate(Of metaForm)
        ' The lambda captures the FormId parameter, not the instance field, and compares with Guid
        ' equality, so a Guid.Empty argument matches forms whose FormId was never set.
        Return Function(metaForm2 As metaForm) FormId = metaForm2.FormId
    End Function
End Class
