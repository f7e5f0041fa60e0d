''' <summary>
''' Describes one join between two sides. Each side is either a table name with an alias or a nested
''' metaDBQueryJoin, so joins over several tables form a tree.
''' </summary>
Public Class metaDBQueryJoin

    'This object is used to specify join arguments. It is used as part of the metaDBQuery object. A metaDBQuery object can have 0 or more DBQueryJoin objects, each defining a join between a table in the table list and either:
    'The "From" table (for simple joins with one table); or
    'Another DBQueryJoin object (for complex joins with multiple tables)

    Public _Type As JoinType
    ''' <summary>
    ''' A new object starts as InnerJoin, because an unset enum field is 0. NoJoin has to be set
    ''' explicitly when no join is wanted.
    ''' </summary>
    Public Property Type() As JoinType
        Get
            Return _Type
        End Get
        Set(ByVal value As JoinType)
            _Type = value
        End Set
    End Property

    Public _LeftJoin As metaDBQueryJoin
    ''' <summary>
    ''' Setting LeftJoin does not clear LeftTable or LeftTableAlias, and the right side works the
    ''' same way, so a table and a nested join can both be present on one side.
    ''' </summary>
    Public Property LeftJoin() As metaDBQueryJoin
        Get
            Return _LeftJoin
        End Get
        Set(ByVal value As metaDBQueryJoin)
            _LeftJoin = value
        End Set
    End Property

    Public _LeftTable As String
    Public Property LeftTable() As String
        Get
            Return _LeftTable
        End Get
        Set(ByVal value As String)
            _LeftTable = value
        End Set
    End Property

    Public _LeftTableAlias As String
    Public Property LeftTableAlias() As String
        Get
            Return _LeftTableAlias
        End Get
        Set(ByVal value As String)
            _LeftTableAlias = value
        End Set
    End Property

    Public _RightJoin As metaDBQueryJoin
    Public Property RightJoin() As metaDBQueryJoin
        Get
            Return _RightJoin
        End Get
        Set(ByVal value As metaDBQueryJoin)
            _RightJoin = value
        End Set
    End Property

    Public _RightTable As String
    Public Property RightTable() As String
        Get
            Return _RightTable
        End Get
        Set(ByVal value As String)
            _RightTable = value
        End Set
    End Property

    Public _RightTableAlias As String
    Public Property RightTableAlias() As String
        Get
            Return _RightTableAlias
        End Get
        Set(ByVal value As String)
            _RightTableAlias = value
        End Set
    End Property

    Public _Expr As String
    Public Property Expr() As String
        Get
            Return _Expr
        End Get
        Set(ByVal value As String)
            _Expr = value
        End Set
    End Property
    '**************************************************************************************************************************
    'DBQuery Joins

    Public Enum JoinType
        ''' <summary>
        ''' NoJoin is -1, so it is never the value of a field that was left unset.
        ''' </summary>
        NoJoin = -1
        InnerJoin = 0
        LeftJoin = 1
        RightJoin = 2
        CrossJoin = 3
    End Enum
End Class
