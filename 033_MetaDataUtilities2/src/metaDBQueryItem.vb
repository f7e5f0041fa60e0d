' This public Class is used to define each table and output(in the field list of a SELECT statement)
'   in the MT_DBQuery Class.    
Public Class metaDBQueryItem
    'SELECT [metadb].[DBQueryItem].[prefix],  FROM[metadb].[DBQueryTable]
    'Prefix(s) Of the output field(s) (for example, DISTINCT) (sql prefixes should be in SQLOptions And defined in the Descriptions)
    Public _Sequence As Integer
    ''' <summary>
    ''' Sequence starts at 0 on a new item and is kept apart from SortOrder.
    ''' </summary>
    Property Sequence() As Integer
        Get
            Return _Sequence
        End Get
        Set(ByVal value As Integer)
            _Sequence = value
        End Set
    End Property

    Public _Prefix As String
    Property Prefix() As String
        Get
            Return _Prefix
        End Get
        Set(ByVal value As String)
            _Prefix = value
        End Set
    End Property
    'unique table name (table name, alias or subselect alias
    Public _Table As String
    ''' <summary>
    ''' Table may hold an alias or a sub-select alias, while DBTable keeps the database table name.
    ''' Neither is derived from the other, so each one is set on its own.
    ''' </summary>
    Property Table() As String
        Get
            Return _Table
        End Get
        Set(ByVal value As String)
            _Table = value
        End Set
    End Property
    'database table name
    Public _DBTable As String
    Property DBTable() As String
        Get
            Return _DBTable
        End Get
        Set(ByVal value As String)
            _DBTable = value
        End Set
    End Property
    'Value (or List) of variable name(s) or function (for example, CategoryName, @CategoryName) (when a "list" used, it is a comma-separated list of variable names; the DBQueryItem "normalization" routine handles the expansion for concatenations and such).(not for User Reports)
    Public _Expr As String
    Property Expr() As String
        Get
            Return _Expr
        End Get
        Set(ByVal value As String)
            _Expr = value
        End Set
    End Property
    'Name of sub select column that contains 1 subselect results (???output and expr...) (used in SQL sub select fields)
    Public _ColumnName As String
    Property ColumnName() As String
        Get
            Return _ColumnName
        End Get
        Set(ByVal value As String)
            _ColumnName = value
        End Set
    End Property
    'Column name alias (for example, [My Category Name]) (not for User Reports)
    Public _Caption As String
    Property Caption() As String
        Get
            Return _Caption
        End Get
        Set(ByVal value As String)
            _Caption = value
        End Set
    End Property
    'indicates whether the items appear in the SELECT (output) part of a query (T only for SELECT) (not for User Reports)
    Public _Output As Boolean
    ''' <summary>
    ''' A new item starts with Output False.
    ''' </summary>
    Property Output() As Boolean
        Get
            Return _Output
        End Get
        Set(ByVal value As Boolean)
            _Output = value
        End Set
    End Property
    'GROUP BY expression(Empty string = None (default for D1 queries), "GROUP BY"(default), ...)
    Public _GroupBy As String
    ''' <summary>
    ''' GroupBy starts as Nothing on a new item. In VB a test such as GroupBy = "" is True for
    ''' Nothing, so Nothing reads the same as the empty string meaning None.
    ''' </summary>
    Property GroupBy() As String
        Get
            Return _GroupBy
        End Get
        Set(ByVal value As String)
            _GroupBy = value
        End Set
    End Property
    'Sort type (None, Ascending, Descending)
    Public Enum SQLSortType
        ''' <summary>
        ''' 0 is also what a new item holds, so SortType reads as NotSpecified until it is set.
        ''' </summary>
        NotSpecified = 0
        Ascending = 1
        Descending = 2
    End Enum
    Public _SortType As SQLSortType
    ''' <summary>
    ''' The property takes and returns Integer while the field is SQLSortType. Any integer, for
    ''' example 5, is stored as given, and only 0, 1 and 2 have names.
    ''' </summary>
    Property SortType() As Integer
        Get
            Return _SortType
        End Get
        Set(ByVal value As Integer)
            _SortType = value
        End Set
    End Property
    'Sort sequence (1, 2, ...)
    Public _SortOrder As String
    ''' <summary>
    ''' The sort sequence is kept as text. Compared as strings, "10" comes before "2", so ordering
    ''' by it needs a numeric conversion.
    ''' </summary>
    Property SortOrder() As String
        Get
            Return _SortOrder
        End Get
        Set(ByVal value As String)
            _SortOrder = value
        End Set
    End Property
    'value1-20 information is passed to the RDMS via a variable (map (input) or sub select) or an expression that uses variables. The Expr field contains a comma-separated list of variable names or expressions. If a variable list is bigger than 1, this field contains an expression (string or expanded from other data dictionary objects) that defines the selection criteria. The value1-20 fields contain Or-ed values to pass to the expression. So, value1 Is passed as the first selection variable and value2 As the second. Value3-20 contain the Or-ed values to be passed to the "In" clause of the selection expression. SelectionDefCode might be in a factory, called AnnualCategoryVariables.
    Public _Value1 As String
    ''' <summary>
    ''' The slots are fixed properties, not a collection. Value3 to Value20 hold at most 18 In
    ''' values, and an unset slot is Nothing rather than an empty string.
    ''' </summary>
    Property Value1() As String
        Get
            Return _Value1
        End Get
        Set(ByVal value As String)
            _Value1 = value
        End Set
    End Property
    Public _Value2 As String
    Property Value2() As String
        Get
            Return _Value2
        End Get
        Set(ByVal value As String)
            _Value2 = value
        End Set
    End Property
    Public _Value3 As String
    Property Value3() As String
        Get
            Return _Value3
        End Get
        Set(ByVal value As String)
            _Value3 = value
        End Set
    End Property
    Public _Value4 As String
    Property Value4() As String
        Get
            Return _Value4
        End Get
        Set(ByVal value As String)
            _Value4 = value
        End Set
    End Property
    Public _Value5 As String
    Property Value5() As String
        Get
            Return _Value5
        End Get
        Set(ByVal value As String)
            _Value5 = value
        End Set
    End Property
    Public _Value6 As String
    Property Value6() As String
        Get
            Return _Value6
        End Get
        Set(ByVal value As String)
            _Value6 = value
        End Set
    End Property
    Public _Value7 As String
    Property Value7() As String
        Get
            Return _Value7
        End Get
        Set(ByVal value As String)
            _Value7 = value
        End Set
    End Property
    Public _Value8 As String
    Property Value8() As String
        Get
            Return _Value8
        End Get
        Set(ByVal value As String)
            _Value8 = value
        End Set
    End Property
    Public _Value9 As String
    Property Value9() As String
        Get
            Return _Value9
        End Get
        Set(ByVal value As String)
            _Value9 = value
        End Set
    End Property
    Public _Value10 As String
    Property Value10() As String
        Get
            Return _Value10
        End Get
        Set(ByVal value As String)
            _Value10 = value
        End Set
    End Property
    Public _Value11 As String
    Property Value11() As String
        Get
            Return _Value11
        End Get
        Set(ByVal value As String)
            _Value11 = value
        End Set
    End Property
    Public _Value12 As String
    Property Value12() As String
        Get
            Return _Value12
        End Get
        Set(ByVal value As String)
            _Value12 = value
        End Set
    End Property
    Public _Value13 As String
    Property Value13() As String
        Get
            Return _Value13
        End Get
        Set(ByVal value As String)
            _Value13 = value
        End Set
    End Property
    Public _Value14 As String
    Property Value14() As String
        Get
            Return _Value14
        End Get
        Set(ByVal value As String)
            _Value14 = value
        End Set
    End Property
    Public _Value15 As String
    Property Value15() As String
        Get
            Return _Value15
        End Get
        Set(ByVal value As String)
            _Value15 = value
        End Set
    End Property
    Public _Value16 As String
    Property Value16() As String
        Get
            Return _Value16
        End Get
        Set(ByVal value As String)
            _Value16 = value
        End Set
    End Property
    Public _Value17 As String
    Property Value17() As String
        Get
            Return _Value17
        End Get
        Set(ByVal value As String)
            _Value17 = value
        End Set
    End Property
    Public _Value18 As String
    Property Value18() As String
        Get
            Return _Value18
        End Get
        Set(ByVal value As String)
            _Value18 = value
        End Set
    End Property
    Public _Value19 As String
    Property Value19() As String
        Get
            Return _Value19
        End Get
        Set(ByVal value As String)
            _Value19 = value
        End Set
    End Property
    Public _Value20 As String
    Property Value20() As String
        Get
            Return _Value20
        End Get
        Set(ByVal value As String)
            _Value20 = value
        End Set
    End Property
    'used to display values, For example in the User Report
    Public _DataType As String
    Property DataType() As String
        Get
            Return _DataType
        End Get
        Set(ByVal value As String)
            _DataType = value
        End Set
    End Property

    Public _Key As Boolean
    ''' <summary>
    ''' Key starts False on a new item.
    ''' </summary>
    Property Key() As Boolean
        Get
            Return _Key
        End Get
        Set(ByVal value As Boolean)
            _Key = value
        End Set
    End Property
    'is it an In-House (held for backward compatibility)
    Public _Internal As Boolean
    Property Internal() As Boolean
        Get
            Return _Internal
        End Get
        Set(ByVal value As Boolean)
            _Internal = value
        End Set
    End Property
    'optional code number to be able to retrieve a predefined itemset from the dictionary
    Public _Code As String
    Property Code() As String
        Get
            Return _Code
        End Get
        Set(ByVal value As String)
            _Code = value
        End Set
    End Property
    'Sequence of the output field when "select"(default order of output fields in the select statement) (used in map (input) definitions and when creating a select statement)
    'rather than order by because the order when like product code, product name is needed and a product code might need to be first in one view and second in another view(username,customer,out_deliv,event,by default user name)
    'Default value is (List) of keys
    Public _RowSource As String
    Property RowSource() As String
        Get
            Return _RowSource
        End Get
        Set(ByVal value As String)
            _RowSource = value
        End Set
    End Property
    ''' <summary>
    ''' Public field rather than property. It stays Nothing until a caller assigns it, so code
    ''' reading its members has to check for Nothing first.
    ''' </summary>
    Public MetaDBColumn As metaDBColumn

    ''' <summary>
    ''' Plain field set to False, which is the same value an unset Boolean would have.
    ''' </summary>
    Public Expression As Boolean = False

    ''' <summary>
    ''' The constructor assigns nothing, so every String field starts as Nothing and every Boolean
    ''' as False. Calling a String method such as Trim on an unset field throws, even though an = ""
    ''' test treats it as empty.
    ''' </summary>
    Sub New()
        Try

        Catch ex As Exception

        End Try
    End Sub
End Class
