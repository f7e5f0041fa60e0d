' Models one key of a database table (primary, unique or foreign) and the columns it spans. The
' key can be built from an ADOX key, from a schema DataRow with "RelationColumns" child rows, from
' a stored sysTableRelations row, or from just a name and a type. The two Reload overloads refresh
' an existing object from the same sources. Each source is turned into a generated relation name
' plus an ordered column list, and the first ten entries are mirrored into flat Column/rColumn
' fields. Save and Delete write that state to sysTableRelations through the owning metaDB's system
' connection, and Expr and ColumnList turn the column lists into SQL fragments. Errors are shown
' in a message box, not thrown to the caller.
Option Compare Text

Imports ADOX
Imports DBUtilities
Imports System.Data.OleDb
Imports Microsoft.Data.Schema
Imports Microsoft.Data.Schema.ScriptDom
Imports Utilities.Strings

''' <summary>
''' Holds one key definition for the table in metaDBTable. The public backing fields and the
''' properties over them carry the same values, so either can be read.
''' </summary>
Public Class metaDBRelation
    ''' <summary>
    ''' Taken from metaDBTable.metaDB in the ADOX and schema-row constructors. The code reads its
    ''' Prefix when it builds RelatedTable.
    ''' </summary>
    Public metaDB As metaDB
    ''' <summary>
    ''' The owning table. Its DBTable starts every generated relation name, and its Table value is
    ''' the key used in sysTableRelations.
    ''' </summary>
    Public metaDBTable As metaDBTable
    ''' <summary>
    ''' The generated name, such as "Orders_PrimaryKey", "Orders_CustID_UniqueKey" or
    ''' "Orders_Customers_ForeignKey", built from the key type and not from the source key's own
    ''' name.
    ''' </summary>
    Public _Relation As String
    ''' <summary>
    ''' Stored as its numeric enum value in the Type column of sysTableRelations, and used with
    ''' Relation and Table to find the stored row.
    ''' </summary>
    Public _Type As RelationType
    Public _Description As String
    ''' <summary>
    ''' The referenced table's name with metaDB.Prefix in front. Save stores this form in rTable.
    ''' </summary>
    Public _RelatedTable As String
    ''' <summary>
    ''' The referenced table's bare name, without the prefix. Expr uses it to qualify the related
    ''' columns.
    ''' </summary>
    Public _RelatedDBTable As String
    ''' <summary>
    ''' The key or index name as the source reported it. It is set only by the ADOX constructor and
    ''' by the unique-key branch of the schema-row constructor.
    ''' </summary>
    Public _RelationOrg As String
    ''' <summary>
    ''' Set to True for ADOX foreign keys. For schema rows it is the inverse of IsDisabled.
    ''' </summary>
    Public _Enforce As Boolean
    Public _CascadeDelete As Boolean
    Public _CascadeUpdate As Boolean
    ''' <summary>
    ''' Read from and written to the Remove column of sysTableRelations; no other shown code acts on
    ''' it.
    ''' </summary>
    Public _Remove As Boolean

    ''' <summary>
    ''' Column0 to Column9 mirror the first ten entries of Columns, so that the stored row has one
    ''' field per position. Any column beyond the tenth exists only in the list.
    ''' </summary>
    Public _Column0 As String
    Public _Column1 As String
    Public _Column2 As String
    Public _Column3 As String
    Public _Column4 As String
    Public _Column5 As String
    Public _Column6 As String
    Public _Column7 As String
    Public _Column8 As String
    Public _Column9 As String
    ''' <summary>
    ''' rColumn0 to rColumn9 mirror RelatedColumns position by position. A slot is filled only when
    ''' RelatedColumns has that many entries.
    ''' </summary>
    Public _rColumn0 As String
    Public _rColumn1 As String
    Public _rColumn2 As String
    Public _rColumn3 As String
    Public _rColumn4 As String
    Public _rColumn5 As String
    Public _rColumn6 As String
    Public _rColumn7 As String
    Public _rColumn8 As String
    Public _rColumn9 As String
    ''' <summary>
    ''' Defaults to 0. It is loaded from and saved to the Priority column, and no shown code orders
    ''' by it.
    ''' </summary>
    Public _Priority As Integer
    Public _Status As Integer
    Public UpdateCode As String = ""

    ''' <summary>
    ''' The key's column names in source order. This list, not the flat fields, drives Save, Expr
    ''' and ColumnList.
    ''' </summary>
    Public Columns As New List(Of String)
    ''' <summary>
    ''' Filled only where the source gives a related column, so it can be shorter than Columns, and
    ''' it is empty for primary and unique keys.
    ''' </summary>
    Public RelatedColumns As New List(Of String)

    ' --------------------------------------------------------------------------------
    ' Properties
    ' --------------------------------------------------------------------------------

    Public Property Relation() As String
        Get
            Return _Relation
        End Get
        Set(ByVal Value As String)
            _Relation = Value
        End Set
    End Property

    ''' <summary>
    ''' The constructors and Reload may change this after setting it, because any related column
    ''' forces KeyForeign.
    ''' </summary>
    Public Property Type() As RelationType
        Get
            Return _Type
        End Get
        Set(ByVal Value As RelationType)
            _Type = Value
        End Set
    End Property

    ''' <summary>
    ''' The numeric values are what Save writes into sysTableRelations.Type, so changing them would
    ''' no longer match rows that are already stored.
    ''' </summary>
    Public Enum RelationType
        KeyPrimary = 0
        KeyUnique = 1
        KeyForeign = 2
    End Enum

    ''' <summary>
    ''' Only the stored-row constructor sets this. Save writes it through Nulv with "" as the second
    ''' argument.
    ''' </summary>
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal Value As String)
            _Description = Value
        End Set
    End Property

    Public Property RelatedTable() As String
        Get
            Return _RelatedTable
        End Get
        Set(ByVal Value As String)
            _RelatedTable = Value
        End Set
    End Property

    Public Property RelatedDBTable() As String
        Get
            Return _RelatedDBTable
        End Get
        Set(ByVal Value As String)
            _RelatedDBTable = Value
        End Set
    End Property

    ''' <summary>
    ''' Lets the generated Relation name be traced back to the key or index name the database uses.
    ''' </summary>
    Public Property RelationOrg() As String
        Get
            Return _RelationOrg
        End Get
        Set(ByVal Value As String)
            _RelationOrg = Value
        End Set
    End Property

    Public Property Enforce() As Boolean
        Get
            Return _Enforce
        End Get
        Set(ByVal Value As Boolean)
            _Enforce = Value
        End Set
    End Property

    Public Property CascadeDelete() As Boolean
        Get
            Return _CascadeDelete
        End Get
        Set(ByVal Value As Boolean)
            _CascadeDelete = Value
        End Set
    End Property

    Public Property CascadeUpdate() As Boolean
        Get
            Return _CascadeUpdate
        End Get
        Set(ByVal Value As Boolean)
            _CascadeUpdate = Value
        End Set
    End Property

    ''' <summary>
    ''' Only the stored-row constructor loads it, and Save writes it back.
    ''' </summary>
    Public Property Remove() As Boolean
        Get
            Return _Remove
        End Get
        Set(ByVal Value As Boolean)
            _Remove = Value
        End Set
    End Property

    ''' <summary>
    ''' The ColumnN and rColumnN properties are plain accessors over the flat fields. Setting one
    ''' does not change the Columns or RelatedColumns lists.
    ''' </summary>
    Public Property Column0() As String
        Get
            Return _Column0
        End Get
        Set(ByVal Value As String)
            _Column0 = Value
        End Set
    End Property

    Public Property Column1() As String
        Get
            Return _Column1
        End Get
        Set(ByVal Value As String)
            _Column1 = Value
        End Set
    End Property

    Public Property Column2() As String
        Get
            Return _Column2
        End Get
        Set(ByVal Value As String)
            _Column2 = Value
        End Set
    End Property

    Public Property Column3() As String
        Get
            Return _Column3
        End Get
        Set(ByVal Value As String)
            _Column3 = Value
        End Set
    End Property

    Public Property Column4() As String
        Get
            Return _Column4
        End Get
        Set(ByVal Value As String)
            _Column4 = Value
        End Set
    End Property

    Public Property Column5() As String
        Get
            Return _Column5
        End Get
        Set(ByVal Value As String)
            _Column5 = Value
        End Set
    End Property

    Public Property Column6() As String
        Get
            Return _Column6
        End Get
        Set(ByVal Value As String)
            _Column6 = Value
        End Set
    End Property

    Public Property Column7() As String
        Get
            Return _Column7
        End Get
        Set(ByVal Value As String)
            _Column7 = Value
        End Set
    End Property

    Public Property Column8() As String
        Get
            Return _Column8
        End Get
        Set(ByVal Value As String)
            _Column8 = Value
        End Set
    End Property

    Public Property Column9() As String
        Get
            Return _Column9
        End Get
        Set(ByVal Value As String)
            _Column9 = Value
        End Set
    End Property

    Public Property rColumn0() As String
        Get
            Return _rColumn0
        End Get
        Set(ByVal Value As String)
            _rColumn0 = Value
        End Set
    End Property

    Public Property rColumn1() As String
        Get
            Return _rColumn1
        End Get
        Set(ByVal Value As String)
            _rColumn1 = Value
        End Set
    End Property

    Public Property rColumn2() As String
        Get
            Return _rColumn2
        End Get
        Set(ByVal Value As String)
            _rColumn2 = Value
        End Set
    End Property

    Public Property rColumn3() As String
        Get
            Return _rColumn3
        End Get
        Set(ByVal Value As String)
            _rColumn3 = Value
        End Set
    End Property

    Public Property rColumn4() As String
        Get
            Return _rColumn4
        End Get
        Set(ByVal Value As String)
            _rColumn4 = Value
        End Set
    End Property

    Public Property rColumn5() As String
        Get
            Return _rColumn5
        End Get
        Set(ByVal Value As String)
            _rColumn5 = Value
        End Set
    End Property

    Public Property rColumn6() As String
        Get
            Return _rColumn6
        End Get
        Set(ByVal Value As String)
            _rColumn6 = Value
        End Set
    End Property

    Public Property rColumn7() As String
        Get
            Return _rColumn7
        End Get
        Set(ByVal Value As String)
            _rColumn7 = Value
        End Set
    End Property

    Public Property rColumn8() As String
        Get
            Return _rColumn8
        End Get
        Set(ByVal Value As String)
            _rColumn8 = Value
        End Set
    End Property

    Public Property rColumn9() As String
        Get
            Return _rColumn9
        End Get
        Set(ByVal Value As String)
            _rColumn9 = Value
        End Set
    End Property

    Public Property Priority() As Integer
        Get
            Return _Priority
        End Get
        Set(ByVal Value As Integer)
            _Priority = Value
        End Set
    End Property

    ''' <summary>
    ''' The value is held in the Integer field _Status and converted to and from metaDB.Status when
    ''' read or set.
    ''' </summary>
    Public Property Status() As metaDB.Status
        Get
            Return _Status
        End Get
        Set(ByVal Value As metaDB.Status)
            _Status = Value
        End Set
    End Property

    ' --------------------------------------------------------------------------------
    ' Standard New for acces DB
    ' --------------------------------------------------------------------------------

    Public Sub New(ByVal metaDBTable As metaDBTable, _
                   ByVal AKey As ADOX.Key)
        ' Builds the key from an ADOX catalog key. The type decides the generated name,
        ' related-table and cascade settings are copied, and then the column lists and flat fields
        ' are filled.
        Try

            Me.metaDBTable = metaDBTable
            Me.metaDB = metaDBTable.metaDB

            ' Relation starts as the ADOX name and is kept only when the key type matches none of
            ' the three branches. RelationOrg keeps that name in every case.
            Me.Relation = AKey.Name
            Me.RelationOrg = AKey.Name
            ' With DBTable "Orders", a primary key is named "Orders_PrimaryKey", whatever name
            ' ADOX gave it.
            If AKey.Type = ADOX.KeyTypeEnum.adKeyPrimary Then
                Me.Type = RelationType.KeyPrimary
                Me.Relation = metaDBTable.DBTable & "_PrimaryKey"
            ElseIf AKey.Type = ADOX.KeyTypeEnum.adKeyUnique Then
                ' If reading the columns throws, the error is swallowed here, and Relation keeps
                ' whatever part of the name was built so far.
                Try
                    Me.Type = RelationType.KeyUnique
                    Me.Relation = metaDBTable.DBTable
                    ' The name joins every key column in order; columns CustID and Region give
                    ' "Orders_CustID_Region_UniqueKey".
                    For i As Integer = 0 To AKey.Columns.Count - 1
                        Me.Relation = Me.Relation & "_" & AKey.Columns(i).Name
                    Next i
                    Me.Relation = Me.Relation & "_UniqueKey"
                Catch ex As System.Exception

                End Try
            ElseIf AKey.Type = ADOX.KeyTypeEnum.adKeyForeign Then
                Me.Type = RelationType.KeyForeign
                ' Only the referenced table is in the name, so two foreign keys from "Orders" to
                ' "Customers" get the same name, "Orders_Customers_ForeignKey".
                Me.Relation = metaDBTable.DBTable & "_" & AKey.RelatedTable & "_ForeignKey"
                Me.Enforce = True
            End If
            ' RelatedTable gets the metaDB prefix and RelatedDBTable keeps the bare ADOX name.
            ' Both stay Nothing when ADOX reports no related table.
            If AKey.RelatedTable <> "" Then
                Me.RelatedTable = Me.metaDB.Prefix & AKey.RelatedTable
                Me.RelatedDBTable = AKey.RelatedTable
            End If

            ' Handle Update and Delete Rules
            If AKey.UpdateRule = ADOX.RuleEnum.adRICascade Then
                ' Only adRICascade counts as cascading. Every other ADOX rule sets the flag to
                ' False.
                Me.CascadeUpdate = True
            Else
                Me.CascadeUpdate = False
            End If
            If AKey.DeleteRule = ADOX.RuleEnum.adRICascade Then
                Me.CascadeDelete = True
            Else
                Me.CascadeDelete = False
            End If

            ' Columns
            Try
                ' A failure while reading the ADOX columns is swallowed, and any columns added
                ' before it stay in the lists.
                For i As Integer = 0 To AKey.Columns.Count - 1
                    Me.Columns.Add(AKey.Columns(i).Name)
                    ' Only columns with a related column add to RelatedColumns, so a primary or
                    ' unique key leaves that list empty.
                    If Not IsNothing(AKey.Columns(i).RelatedColumn) Then
                        Me.RelatedColumns.Add(AKey.Columns(i).RelatedColumn)
                    End If
                Next i
            Catch ex As System.Exception

            End Try

            ' A key that has related columns is treated as foreign even if ADOX reported another
            ' type. The name built above is not changed.
            If Me.RelatedColumns.Count > 0 Then Me.Type = RelationType.KeyForeign

            ' Get the Columns
            If Me.Columns.Count > 0 Then
                ' Positions 0 to 9 are copied one by one. With three columns, Column0 to Column2
                ' are set and Column3 to Column9 stay Nothing. An rColumn slot is filled only when
                ' RelatedColumns reaches that index.
                Me.Column0 = Me.Columns(0)
                If Me.RelatedColumns.Count > 0 Then
                    Me.rColumn0 = Me.RelatedColumns(0)
                End If
            End If
            If Me.Columns.Count > 1 Then
                Me.Column1 = Me.Columns(1)
                If Me.RelatedColumns.Count > 1 Then
                    Me.rColumn1 = Me.RelatedColumns(1)
                End If
            End If
            If Me.Columns.Count > 2 Then
                Me.Column2 = Me.Columns(2)
                If Me.RelatedColumns.Count > 2 Then
                    Me.rColumn2 = Me.RelatedColumns(2)
                End If
            End If
            If Me.Columns.Count > 3 Then
                Me.Column3 = Me.Columns(3)
                If Me.RelatedColumns.Count > 3 Then
                    Me.rColumn3 = Me.RelatedColumns(3)
                End If
            End If
            If Me.Columns.Count > 4 Then
                Me.Column4 = Me.Columns(4)
                If Me.RelatedColumns.Count > 4 Then
                    Me.rColumn4 = Me.RelatedColumns(4)
                End If
            End If
            If Me.Columns.Count > 5 Then
                Me.Column5 = Me.Columns(5)
                If Me.RelatedColumns.Count > 5 Then
                    Me.rColumn5 = Me.RelatedColumns(5)
                End If
            End If
            If Me.Columns.Count > 6 Then
                Me.Column6 = Me.Columns(6)
                If Me.RelatedColumns.Count > 6 Then
                    Me.rColumn6 = Me.RelatedColumns(6)
                End If
            End If
            If Me.Columns.Count > 7 Then
                Me.Column7 = Me.Columns(7)
                If Me.RelatedColumns.Count > 7 Then
                    Me.rColumn7 = Me.RelatedColumns(7)
                End If
            End If
            If Me.Columns.Count > 8 Then
                Me.Column8 = Me.Columns(8)
                If Me.RelatedColumns.Count > 8 Then
                    Me.rColumn8 = Me.RelatedColumns(8)
                End If
            End If
            If Me.Columns.Count > 9 Then
                Me.Column9 = Me.Columns(9)
                If Me.RelatedColumns.Count > 9 Then
                    Me.rColumn9 = Me.RelatedColumns(9)
                End If
            End If

        Catch ex As System.Exception
            ' Any other failure is shown to the user, and the object keeps whatever fields were
            ' set before it.
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the key from a schema DataRow whose "RelationColumns" child rows give ColumnName and
    ''' RelatedColumnName. The caller passes Type, because the row does not carry it.
    ''' </summary>
    Public Sub New(ByVal metaDBTable As metaDBTable, _
                   ByVal RRow As System.Data.DataRow, _
                   ByVal Type As RelationType)
        Dim Code As String = ""

        Try
            ' Save the Private DataMembers
            Me.metaDBTable = metaDBTable
            Me.metaDB = metaDBTable.metaDB

            ' Initialize the Common Properties for each source type
            If Type = RelationType.KeyPrimary Then
                ' The naming rules are the same as in the ADOX constructor, so keys from either
                ' source get the same Relation for the same table and columns.
                Me.Type = RelationType.KeyPrimary
                Me.Relation = metaDBTable.DBTable & "_PrimaryKey"
            ElseIf Type = RelationType.KeyUnique Then
                Me.Type = RelationType.KeyUnique
                Me.Relation = metaDBTable.DBTable
                ' The child rows are read twice, once here for the name and once below for the
                ' lists. A null ColumnName becomes "" through Nz, which gives a double underscore
                ' in the name.
                For Each RColumn As DataRow In RRow.GetChildRows("RelationColumns")
                    Me.Relation = Me.Relation + "_" + Nz(RColumn("ColumnName"), "")
                Next
                Me.Relation = Me.Relation & "_UniqueKey"
                ' RelationOrg is set only for unique keys on this path. It stays Nothing for
                ' primary and foreign keys built from a row.
                Me.RelationOrg = Nz(RRow("IndexName"), "")
            ElseIf Type = RelationType.KeyForeign Then
                Me.Type = RelationType.KeyForeign
                ' Example: DBTable "Orders" and RelatedTable "Customers" give
                ' "Orders_Customers_ForeignKey". A null RelatedTable gives "Orders__ForeignKey".
                Me.Relation = metaDBTable.DBTable + "_" + Nz(RRow("RelatedTable"), "") + "_ForeignKey"
                ' A row with IsDisabled True gives Enforce False. A null IsDisabled falls back to
                ' False, which makes Enforce True.
                Me.Enforce = Not bz(RRow("IsDisabled"), False)
            End If
            ' Both related-table fields are left unset when the row has no related table, as for
            ' primary and unique keys.
            If Not IsDBNull(RRow("RelatedTable")) Then
                Me.RelatedTable = Me.metaDB.Prefix + RRow("RelatedTable")
                Me.RelatedDBTable = RRow("RelatedTable")
            End If
            ' CascadeUpdate and CascadeDelete are read through bz with False as the fallback, so
            ' null flags mean no cascading.
            Me.CascadeUpdate = bz(RRow("CascadeUpdate"), False)
            Me.CascadeDelete = bz(RRow("CascadeDelete"), False)

            ' Columns
            For Each RColumn As DataRow In RRow.GetChildRows("RelationColumns")
                ' Columns has one entry per child row, while RelatedColumns gets an entry only
                ' when RelatedColumnName is not DBNull.
                Me.Columns.Add(RColumn("ColumnName"))
                If Not IsDBNull(RColumn("RelatedColumnName")) Then
                    Me.RelatedColumns.Add(RColumn("RelatedColumnName"))
                End If
            Next

            ' As in the ADOX constructor, any related column turns the key into KeyForeign after
            ' the name has been set.
            If Me.RelatedColumns.Count > 0 Then Me.Type = RelationType.KeyForeign
            ' Query Columns
            If Me.Columns.Count > 0 Then
                ' The first ten list entries go into the flat fields in order, which is the form
                ' Save writes.
                Me.Column0 = Me.Columns(0)
                If Me.RelatedColumns.Count > 0 Then
                    Me.rColumn0 = Me.RelatedColumns(0)
                End If
            End If
            If Me.Columns.Count > 1 Then
                Me.Column1 = Me.Columns(1)
                If Me.RelatedColumns.Count > 1 Then
                    Me.rColumn1 = Me.RelatedColumns(1)
                End If
            End If
            If Me.Columns.Count > 2 Then
                Me.Column2 = Me.Columns(2)
                If Me.RelatedColumns.Count > 2 Then
                    Me.rColumn2 = Me.RelatedColumns(2)
                End If
            End If
            If Me.Columns.Count > 3 Then
                Me.Column3 = Me.Columns(3)
                If Me.RelatedColumns.Count > 3 Then
                    Me.rColumn3 = Me.RelatedColumns(3)
                End If
            End If
            If Me.Columns.Count > 4 Then
                Me.Column4 = Me.Columns(4)
                If Me.RelatedColumns.Count > 4 Then
                    Me.rColumn4 = Me.RelatedColumns(4)
                End If
            End If
            If Me.Columns.Count > 5 Then
                Me.Column5 = Me.Columns(5)
                If Me.RelatedColumns.Count > 5 Then
                    Me.rColumn5 = Me.RelatedColumns(5)
                End If
            End If
            If Me.Columns.Count > 6 Then
                Me.Column6 = Me.Columns(6)
                If Me.RelatedColumns.Count > 6 Then
                    Me.rColumn6 = Me.RelatedColumns(6)
                End If
            End If
            If Me.Columns.Count > 7 Then
                Me.Column7 = Me.Columns(7)
                If Me.RelatedColumns.Count > 7 Then
                    Me.rColumn7 = Me.RelatedColumns(7)
                End If
            End If
            If Me.Columns.Count > 8 Then
                Me.Column8 = Me.Columns(8)
                If Me.RelatedColumns.Count > 8 Then
                    Me.rColumn8 = Me.RelatedColumns(8)
                End If
            End If
            If Me.Columns.Count > 9 Then
                Me.Column9 = Me.Columns(9)
                If Me.RelatedColumns.Count > 9 Then
                    Me.rColumn9 = Me.RelatedColumns(9)
                End If
            End If
        Catch ex As System.Exception
            ' The message is shown, and the object stays partly filled.
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds a key from a row that Save wrote to sysTableRelations. The stored Relation and Type
    ''' are used as they are, and no name is generated.
    ''' </summary>
    Public Sub New(ByVal metaDBTable As metaDBTable, ByVal RRow As System.Data.DataRow)
        Try
            Me.metaDBTable = metaDBTable
            Me.metaDB = metaDBTable.metaDB

            ' Relation and Type are read without Nz, so a null in either raises an error, which
            ' the catch below reports.
            Me.Relation = RRow("Relation")
            ' The stored integer is converted back to RelationType, so the enum values must match
            ' what Save wrote.
            Me.Type = RRow("Type")
            Me.Description = Nz(RRow("Description"), "")
            ' rTable holds the prefixed name that Save wrote, so the bare name must be recovered
            ' from it.
            Me.RelatedTable = Nz(RRow("rTable"), "")
            ' InStr is 1-based and follows Option Compare Text. For "src$Orders" it returns 4, and
            ' Mid from position 5 gives "Orders". A name without "$" is used whole.
            Dim i As Integer = InStr(Me.RelatedTable, "$")
            If i > 0 Then
                Me.RelatedDBTable = Mid(Me.RelatedTable, i + 1)
            Else
                Me.RelatedDBTable = Me.RelatedTable
            End If
            ' Each flag falls back to False when null.
            Me.Enforce = Nz(RRow("Enforce"), False)
            Me.CascadeDelete = Nz(RRow("CascadeDelete"), False)
            Me.CascadeUpdate = Nz(RRow("CascadeUpdate"), False)
            Me.Remove = Nz(RRow("Remove"), False)

            ' Every flat field is loaded, and a null becomes "", so unused slots hold empty
            ' strings here and not Nothing as in the other constructors.
            Me.Column0 = Nz(RRow("Column0"), "")
            Me.Column1 = Nz(RRow("Column1"), "")
            Me.Column2 = Nz(RRow("Column2"), "")
            Me.Column3 = Nz(RRow("Column3"), "")
            Me.Column4 = Nz(RRow("Column4"), "")
            Me.Column5 = Nz(RRow("Column5"), "")
            Me.Column6 = Nz(RRow("Column6"), "")
            Me.Column7 = Nz(RRow("Column7"), "")
            Me.Column8 = Nz(RRow("Column8"), "")
            Me.Column9 = Nz(RRow("Column9"), "")
            Me.rColumn0 = Nz(RRow("rColumn0"), "")
            Me.rColumn1 = Nz(RRow("rColumn1"), "")
            Me.rColumn2 = Nz(RRow("rColumn2"), "")
            Me.rColumn3 = Nz(RRow("rColumn3"), "")
            Me.rColumn4 = Nz(RRow("rColumn4"), "")
            Me.rColumn5 = Nz(RRow("rColumn5"), "")
            Me.rColumn6 = Nz(RRow("rColumn6"), "")
            Me.rColumn7 = Nz(RRow("rColumn7"), "")
            Me.rColumn8 = Nz(RRow("rColumn8"), "")
            Me.rColumn9 = Nz(RRow("rColumn9"), "")

            ' The list is rebuilt only from non-empty slots. A gap such as Column1 blank and
            ' Column2 set closes up, so Column2 becomes list index 1.
            If Nz(RRow("Column0"), "") <> "" Then Me.Columns.Add(Nz(RRow("Column0"), ""))
            If Nz(RRow("Column1"), "") <> "" Then Me.Columns.Add(Nz(RRow("Column1"), ""))
            If Nz(RRow("Column2"), "") <> "" Then Me.Columns.Add(Nz(RRow("Column2"), ""))
            If Nz(RRow("Column3"), "") <> "" Then Me.Columns.Add(Nz(RRow("Column3"), ""))
            If Nz(RRow("Column4"), "") <> "" Then Me.Columns.Add(Nz(RRow("Column4"), ""))
            If Nz(RRow("Column5"), "") <> "" Then Me.Columns.Add(Nz(RRow("Column5"), ""))
            If Nz(RRow("Column6"), "") <> "" Then Me.Columns.Add(Nz(RRow("Column6"), ""))
            If Nz(RRow("Column7"), "") <> "" Then Me.Columns.Add(Nz(RRow("Column7"), ""))
            If Nz(RRow("Column8"), "") <> "" Then Me.Columns.Add(Nz(RRow("Column8"), ""))
            If Nz(RRow("Column9"), "") <> "" Then Me.Columns.Add(Nz(RRow("Column9"), ""))

            ' RelatedColumns is rebuilt the same way, so its positions line up with Columns only
            ' when the stored slots are filled in the same pattern.
            If Nz(RRow("rColumn0"), "") <> "" Then Me.RelatedColumns.Add(Nz(RRow("rColumn0"), ""))
            If Nz(RRow("rColumn1"), "") <> "" Then Me.RelatedColumns.Add(Nz(RRow("rColumn1"), ""))
            If Nz(RRow("rColumn2"), "") <> "" Then Me.RelatedColumns.Add(Nz(RRow("rColumn2"), ""))
            If Nz(RRow("rColumn3"), "") <> "" Then Me.RelatedColumns.Add(Nz(RRow("rColumn3"), ""))
            If Nz(RRow("rColumn4"), "") <> "" Then Me.RelatedColumns.Add(Nz(RRow("rColumn4"), ""))
            If Nz(RRow("rColumn5"), "") <> "" Then Me.RelatedColumns.Add(Nz(RRow("rColumn5"), ""))
            If Nz(RRow("rColumn6"), "") <> "" Then Me.RelatedColumns.Add(Nz(RRow("rColumn6"), ""))
            If Nz(RRow("rColumn7"), "") <> "" Then Me.RelatedColumns.Add(Nz(RRow("rColumn7"), ""))
            If Nz(RRow("rColumn8"), "") <> "" Then Me.RelatedColumns.Add(Nz(RRow("rColumn8"), ""))
            If Nz(RRow("rColumn9"), "") <> "" Then Me.RelatedColumns.Add(Nz(RRow("rColumn9"), ""))

            ' A null Priority becomes 0.
            Me.Priority = Nz(RRow("Priority"), 0)


        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a key with only its owner, name and type set. metaDB, the columns and the related
    ''' table are left empty for the caller to fill.
    ''' </summary>
    Public Sub New(ByVal metaDBTable As metaDBTable, _
                   ByVal Relation As String, _
                   ByVal Type As RelationType)

        Try
            Me.metaDBTable = metaDBTable
            Me.Relation = Relation
            Me.Type = Type


        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Refreshes this object from an ADOX key with the same naming and column rules as the ADOX
    ''' constructor. It needs metaDBTable and metaDB already set, and it leaves RelationOrg and
    ''' Enforce unchanged.
    ''' </summary>
    Public Sub Reload(ByVal AKey As ADOX.Key)
        Try

            ' The ADOX name is only a fallback. Each of the three type branches replaces it with a
            ' generated name.
            Me.Relation = AKey.Name
            If AKey.Type = ADOX.KeyTypeEnum.adKeyPrimary Then
                Me.Type = RelationType.KeyPrimary
                Me.Relation = Me.metaDBTable.DBTable & "_PrimaryKey"
            ElseIf AKey.Type = ADOX.KeyTypeEnum.adKeyUnique Then
                Me.Type = RelationType.KeyUnique
                Me.Relation = Me.metaDBTable.DBTable
                For i As Integer = 0 To AKey.Columns.Count - 1
                    Me.Relation = Me.Relation & "_" & AKey.Columns(i).Name
                Next i
                Me.Relation = Me.Relation & "_UniqueKey"
            ElseIf AKey.Type = ADOX.KeyTypeEnum.adKeyForeign Then
                Me.Type = RelationType.KeyForeign
                Me.Relation = Me.metaDBTable.DBTable & "_" & AKey.RelatedTable & "_ForeignKey"
            End If
            If AKey.RelatedTable <> "" Then
                Me.RelatedTable = Me.metaDB.Prefix & AKey.RelatedTable
                Me.RelatedDBTable = AKey.RelatedTable
            End If

            ' Handle Update and Delete Rules
            If AKey.UpdateRule = ADOX.RuleEnum.adRICascade Then
                Me.CascadeUpdate = True
            Else
                Me.CascadeUpdate = False
            End If
            If AKey.DeleteRule = ADOX.RuleEnum.adRICascade Then
                Me.CascadeDelete = True
            Else
                Me.CascadeDelete = False
            End If

            ' Columns
            Me.Columns.Clear()
            Me.RelatedColumns.Clear()
            ' The lists are cleared first so that a key which now has fewer columns keeps none of
            ' the old ones.
            For i As Integer = 0 To AKey.Columns.Count - 1
                Me.Columns.Add(AKey.Columns(i).Name)
                If Not IsNothing(AKey.Columns(i).RelatedColumn) Then
                    Me.RelatedColumns.Add(AKey.Columns(i).RelatedColumn)
                End If
            Next i

            If Me.RelatedColumns.Count > 0 Then Me.Type = RelationType.KeyForeign

            ' Get the Columns
            Me.Column0 = ""
            ' All twenty flat fields are reset to "" before they are refilled, so slots past the
            ' new column count end up empty and not stale.
            Me.rColumn0 = ""
            Me.Column1 = ""
            Me.rColumn1 = ""
            Me.Column2 = ""
            Me.rColumn2 = ""
            Me.Column3 = ""
            Me.rColumn3 = ""
            Me.Column4 = ""
            Me.rColumn4 = ""
            Me.Column5 = ""
            Me.rColumn5 = ""
            Me.Column6 = ""
            Me.rColumn6 = ""
            Me.Column7 = ""
            Me.rColumn7 = ""
            Me.Column8 = ""
            Me.rColumn8 = ""
            Me.Column9 = ""
            Me.rColumn9 = ""
            If Me.Columns.Count > 0 Then
                Me.Column0 = Me.Columns(0)
                If Me.RelatedColumns.Count > 0 Then
                    Me.rColumn0 = Me.RelatedColumns(0)
                End If
            End If
            If Me.Columns.Count > 1 Then
                Me.Column1 = Me.Columns(1)
                If Me.RelatedColumns.Count > 1 Then
                    Me.rColumn1 = Me.RelatedColumns(1)
                End If
            End If
            If Me.Columns.Count > 2 Then
                Me.Column2 = Me.Columns(2)
                If Me.RelatedColumns.Count > 2 Then
                    Me.rColumn2 = Me.RelatedColumns(2)
                End If
            End If
            If Me.Columns.Count > 3 Then
                Me.Column3 = Me.Columns(3)
                If Me.RelatedColumns.Count > 3 Then
                    Me.rColumn3 = Me.RelatedColumns(3)
                End If
            End If
            If Me.Columns.Count > 4 Then
                Me.Column4 = Me.Columns(4)
                If Me.RelatedColumns.Count > 4 Then
                    Me.rColumn4 = Me.RelatedColumns(4)
                End If
            End If
            If Me.Columns.Count > 5 Then
                Me.Column5 = Me.Columns(5)
                If Me.RelatedColumns.Count > 5 Then
                    Me.rColumn5 = Me.RelatedColumns(5)
                End If
            End If
            If Me.Columns.Count > 6 Then
                Me.Column6 = Me.Columns(6)
                If Me.RelatedColumns.Count > 6 Then
                    Me.rColumn6 = Me.RelatedColumns(6)
                End If
            End If
            If Me.Columns.Count > 7 Then
                Me.Column7 = Me.Columns(7)
                If Me.RelatedColumns.Count > 7 Then
                    Me.rColumn7 = Me.RelatedColumns(7)
                End If
            End If
            If Me.Columns.Count > 8 Then
                Me.Column8 = Me.Columns(8)
                If Me.RelatedColumns.Count > 8 Then
                    Me.rColumn8 = Me.RelatedColumns(8)
                End If
            End If
            If Me.Columns.Count > 9 Then
                Me.Column9 = Me.Columns(9)
                If Me.RelatedColumns.Count > 9 Then
                    Me.rColumn9 = Me.RelatedColumns(9)
                End If
            End If

        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Refreshes this object from a schema DataRow and its "RelationColumns" child rows, with the
    ''' same rules as the matching constructor. It needs metaDBTable and metaDB already set, and it
    ''' leaves RelationOrg unchanged.
    ''' </summary>
    Public Sub Reload(ByVal RRow As System.Data.DataRow, ByVal Type As RelationType)
        Dim Code As String = ""
        Try
            ' Initialize the Common Properties for each source type
            If Type = RelationType.KeyPrimary Then
                Me.Type = RelationType.KeyPrimary
                Me.Relation = Me.metaDBTable.DBTable & "_PrimaryKey"
            ElseIf Type = RelationType.KeyUnique Then
                Me.Type = RelationType.KeyUnique
                Me.Relation = Me.metaDBTable.DBTable
                For Each RColumn As DataRow In RRow.GetChildRows("RelationColumns")
                    Me.Relation = Me.Relation + "_" + Nz(RColumn("ColumnName"), "")
                Next
                Me.Relation = Me.Relation & "_UniqueKey"
            ElseIf Type = RelationType.KeyForeign Then
                Me.Type = RelationType.KeyForeign
                Me.Relation = Me.metaDBTable.DBTable + "_" + Nz(RRow("RelatedTable"), "") + "_ForeignKey"
                ' Only the foreign-key branch sets Enforce, so a primary or unique key keeps its
                ' earlier Enforce value.
                Me.Enforce = Not bz(RRow("IsDisabled"), False)
            End If
            If Not IsDBNull(RRow("RelatedTable")) Then
                Me.RelatedTable = Me.metaDB.Prefix + RRow("RelatedTable")
                Me.RelatedDBTable = RRow("RelatedTable")
            End If
            Me.CascadeUpdate = bz(RRow("CascadeUpdate"), False)
            Me.CascadeDelete = bz(RRow("CascadeDelete"), False)

            ' Columns
            Me.Columns.Clear()
            Me.RelatedColumns.Clear()
            ' The lists were just cleared, so each child row adds its column, plus its related
            ' column when that is not DBNull.
            For Each RColumn As DataRow In RRow.GetChildRows("RelationColumns")
                Me.Columns.Add(RColumn("ColumnName"))
                If Not IsDBNull(RColumn("RelatedColumnName")) Then
                    Me.RelatedColumns.Add(RColumn("RelatedColumnName"))
                End If
            Next

            If Me.RelatedColumns.Count > 0 Then Me.Type = RelationType.KeyForeign

            ' Query Columns
            If Me.Columns.Count > 0 Then
                Me.Column0 = Me.Columns(0)
                If Me.RelatedColumns.Count > 0 Then
                    Me.rColumn0 = Me.RelatedColumns(0)
                End If
            End If
            If Me.Columns.Count > 1 Then
                Me.Column1 = Me.Columns(1)
                If Me.RelatedColumns.Count > 1 Then
                    Me.rColumn1 = Me.RelatedColumns(1)
                End If
            End If
            If Me.Columns.Count > 2 Then
                Me.Column2 = Me.Columns(2)
                If Me.RelatedColumns.Count > 2 Then
                    Me.rColumn2 = Me.RelatedColumns(2)
                End If
            End If
            If Me.Columns.Count > 3 Then
                Me.Column3 = Me.Columns(3)
                If Me.RelatedColumns.Count > 3 Then
                    Me.rColumn3 = Me.RelatedColumns(3)
                End If
            End If
            If Me.Columns.Count > 4 Then
                Me.Column4 = Me.Columns(4)
                If Me.RelatedColumns.Count > 4 Then
                    Me.rColumn4 = Me.RelatedColumns(4)
                End If
            End If
            If Me.Columns.Count > 5 Then
                Me.Column5 = Me.Columns(5)
                If Me.RelatedColumns.Count > 5 Then
                    Me.rColumn5 = Me.RelatedColumns(5)
                End If
            End If
            If Me.Columns.Count > 6 Then
                Me.Column6 = Me.Columns(6)
                If Me.RelatedColumns.Count > 6 Then
                    Me.rColumn6 = Me.RelatedColumns(6)
                End If
            End If
            If Me.Columns.Count > 7 Then
                Me.Column7 = Me.Columns(7)
                If Me.RelatedColumns.Count > 7 Then
                    Me.rColumn7 = Me.RelatedColumns(7)
                End If
            End If
            If Me.Columns.Count > 8 Then
                Me.Column8 = Me.Columns(8)
                If Me.RelatedColumns.Count > 8 Then
                    Me.rColumn8 = Me.RelatedColumns(8)
                End If
            End If
            If Me.Columns.Count > 9 Then
                Me.Column9 = Me.Columns(9)
                If Me.RelatedColumns.Count > 9 Then
                    Me.rColumn9 = Me.RelatedColumns(9)
                End If
            End If
        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Returns a predicate for List(Of metaDBRelation).Find or FindAll. It matches both Relation
    ''' and Type, and because of Option Compare Text the name comparison ignores case.
    ''' </summary>
    Public Shared Function FindByRelation(ByVal Relation As String, _
                                          ByVal Type As RelationType) As Predicate(Of metaDBRelation)
        Return Function(metaDBRelation As metaDBRelation)
                   Return (Relation = metaDBRelation.Relation And _
                           Type = metaDBRelation.Type)
               End Function

    End Function

    ''' <summary>
    ''' Matches every relation of the given type, for example all foreign keys of a table with
    ''' FindAll.
    ''' </summary>
    Public Shared Function FindByType(ByVal Type As RelationType) As Predicate(Of metaDBRelation)
        Return Function(metaDBRelation As metaDBRelation)
                   Return (Type = metaDBRelation.Type)
               End Function

    End Function

    ''' <summary>
    ''' Matches on Type and the flat Column0 field only, that is, the first key column. Option
    ''' Compare Text makes the column-name test ignore case.
    ''' </summary>
    Public Shared Function FindByTypeAndColumn0(ByVal Type As RelationType, _
                                                ByVal Column0 As String) As Predicate(Of metaDBRelation)
        Return Function(metaDBRelation As metaDBRelation)
                   Return (Type = metaDBRelation.Type And _
                           Column0 = metaDBRelation.Column0)
               End Function

    End Function

    ' --------------------------------------------------------------------------------
    ' Standard Database Object routines (CRUD)
    ' --------------------------------------------------------------------------------

    Public Sub Save()
        ' Writes this relation to sysTableRelations. It inserts a new row when none matches Table,
        ' Relation and Type, and otherwise overwrites every row that matches.
        Dim SystemTable As dbTable
        Dim SystemT As DataTable
        Dim SystemR As DataRow
        Dim Code As String = ""

        Try
            ' Single quotes in the table and relation names are doubled so that they can sit
            ' inside the quoted SQL literals. Type is added as its number.
            SystemTable = New dbTable(Me.metaDBTable.metaDB.ConnectSystem, "Select * From sysTableRelations Where Table = '" & Replace(Me.metaDBTable.Table, "'", "''") & "' And Relation = '" & Replace(Me.Relation, "'", "''") & "' and Type = " & Type, "sysTableRelations", True, False, Code, Nothing)
            SystemT = SystemTable.DataTable
            ' No match means this is a new relation, so a fresh row is added with all fields
            ' filled from the object.
            If SystemTable.RowCount = 0 Then
                SystemR = SystemT.NewRow
                SystemR("Table") = Me.metaDBTable.Table
                SystemR("Relation") = Me.Relation
                SystemR("Type") = Me.Type
                SystemR("Description") = Nulv(Me.Description, "")
                ' Every Column/rColumn pair starts as DBNull, so positions past Columns.Count are
                ' stored as nulls and not as empty strings.
                SystemR("Column0") = DBNull.Value
                SystemR("rColumn0") = DBNull.Value
                SystemR("Column1") = DBNull.Value
                SystemR("rColumn1") = DBNull.Value
                SystemR("Column2") = DBNull.Value
                SystemR("rColumn2") = DBNull.Value
                SystemR("Column3") = DBNull.Value
                SystemR("rColumn3") = DBNull.Value
                SystemR("Column4") = DBNull.Value
                SystemR("rColumn4") = DBNull.Value
                SystemR("Column5") = DBNull.Value
                SystemR("rColumn5") = DBNull.Value
                SystemR("Column6") = DBNull.Value
                SystemR("rColumn6") = DBNull.Value
                SystemR("Column7") = DBNull.Value
                SystemR("rColumn7") = DBNull.Value
                SystemR("Column8") = DBNull.Value
                SystemR("rColumn8") = DBNull.Value
                SystemR("Column9") = DBNull.Value
                SystemR("rColumn9") = DBNull.Value
                ' Slots are filled from the lists, not from the flat fields. With two columns and
                ' one related column, Column0, Column1 and rColumn0 are set and all other slots
                ' stay null.
                If Me.Columns.Count > 0 Then
                    SystemR("Column0") = Me.Columns(0)
                    If Me.RelatedColumns.Count > 0 Then
                        SystemR("rColumn0") = Me.RelatedColumns(0)
                    End If
                End If
                If Me.Columns.Count > 1 Then
                    SystemR("Column1") = Me.Columns(1)
                    If Me.RelatedColumns.Count > 1 Then
                        SystemR("rColumn1") = Me.RelatedColumns(1)
                    End If
                End If
                If Me.Columns.Count > 2 Then
                    SystemR("Column2") = Me.Columns(2)
                    If Me.RelatedColumns.Count > 2 Then
                        SystemR("rColumn2") = Me.RelatedColumns(2)
                    End If
                End If
                If Me.Columns.Count > 3 Then
                    SystemR("Column3") = Me.Columns(3)
                    If Me.RelatedColumns.Count > 3 Then
                        SystemR("rColumn3") = Me.RelatedColumns(3)
                    End If
                End If
                If Me.Columns.Count > 4 Then
                    SystemR("Column4") = Me.Columns(4)
                    If Me.RelatedColumns.Count > 4 Then
                        SystemR("rColumn4") = Me.RelatedColumns(4)
                    End If
                End If
                If Me.Columns.Count > 5 Then
                    SystemR("Column5") = Me.Columns(5)
                    If Me.RelatedColumns.Count > 5 Then
                        SystemR("rColumn5") = Me.RelatedColumns(5)
                    End If
                End If
                If Me.Columns.Count > 6 Then
                    SystemR("Column6") = Me.Columns(6)
                    If Me.RelatedColumns.Count > 6 Then
                        SystemR("rColumn6") = Me.RelatedColumns(6)
                    End If
                End If
                If Me.Columns.Count > 7 Then
                    SystemR("Column7") = Me.Columns(7)
                    If Me.RelatedColumns.Count > 7 Then
                        SystemR("rColumn7") = Me.RelatedColumns(7)
                    End If
                End If
                If Me.Columns.Count > 8 Then
                    SystemR("Column8") = Me.Columns(8)
                    If Me.RelatedColumns.Count > 8 Then
                        SystemR("rColumn8") = Me.RelatedColumns(8)
                    End If
                End If
                If Me.Columns.Count > 9 Then
                    SystemR("Column9") = Me.Columns(9)
                    If Me.RelatedColumns.Count > 9 Then
                        SystemR("rColumn9") = Me.RelatedColumns(9)
                    End If
                End If

                ' rTable gets the prefixed RelatedTable. The stored-row constructor strips it back
                ' at the "$" to rebuild RelatedDBTable.
                SystemR("rTable") = Me.RelatedTable
                SystemR("Enforce") = Me.Enforce
                SystemR("CascadeUpdate") = Me.CascadeUpdate
                SystemR("CascadeDelete") = Me.CascadeDelete
                SystemR("Priority") = Me.Priority
                SystemR("Remove") = Me.Remove
                SystemT.Rows.Add(SystemR)
            Else
                ' Each matching row is fully rewritten, including the key fields, with the same
                ' null-then-fill order as an insert, so columns dropped from the key are cleared.
                For Each SystemR In SystemT.Rows

                    SystemR("Table") = Me.metaDBTable.Table
                    SystemR("Relation") = Me.Relation
                    SystemR("Type") = Me.Type
                    SystemR("Description") = Nulv(Me.Description, "")
                    ' Resetting every slot before filling means that a key which shrank from three
                    ' columns to two leaves Column2 null in storage.
                    SystemR("Column0") = DBNull.Value
                    SystemR("rColumn0") = DBNull.Value
                    SystemR("Column1") = DBNull.Value
                    SystemR("rColumn1") = DBNull.Value
                    SystemR("Column2") = DBNull.Value
                    SystemR("rColumn2") = DBNull.Value
                    SystemR("Column3") = DBNull.Value
                    SystemR("rColumn3") = DBNull.Value
                    SystemR("Column4") = DBNull.Value
                    SystemR("rColumn4") = DBNull.Value
                    SystemR("Column5") = DBNull.Value
                    SystemR("rColumn5") = DBNull.Value
                    SystemR("Column6") = DBNull.Value
                    SystemR("rColumn6") = DBNull.Value
                    SystemR("Column7") = DBNull.Value
                    SystemR("rColumn7") = DBNull.Value
                    SystemR("Column8") = DBNull.Value
                    SystemR("rColumn8") = DBNull.Value
                    SystemR("Column9") = DBNull.Value
                    SystemR("rColumn9") = DBNull.Value
                    If Me.Columns.Count > 0 Then
                        SystemR("Column0") = Me.Columns(0)
                        If Me.RelatedColumns.Count > 0 Then
                            SystemR("rColumn0") = Me.RelatedColumns(0)
                        End If
                    End If
                    If Me.Columns.Count > 1 Then
                        SystemR("Column1") = Me.Columns(1)
                        If Me.RelatedColumns.Count > 1 Then
                            SystemR("rColumn1") = Me.RelatedColumns(1)
                        End If
                    End If
                    If Me.Columns.Count > 2 Then
                        SystemR("Column2") = Me.Columns(2)
                        If Me.RelatedColumns.Count > 2 Then
                            SystemR("rColumn2") = Me.RelatedColumns(2)
                        End If
                    End If
                    If Me.Columns.Count > 3 Then
                        SystemR("Column3") = Me.Columns(3)
                        If Me.RelatedColumns.Count > 3 Then
                            SystemR("rColumn3") = Me.RelatedColumns(3)
                        End If
                    End If
                    If Me.Columns.Count > 4 Then
                        SystemR("Column4") = Me.Columns(4)
                        If Me.RelatedColumns.Count > 4 Then
                            SystemR("rColumn4") = Me.RelatedColumns(4)
                        End If
                    End If
                    If Me.Columns.Count > 5 Then
                        SystemR("Column5") = Me.Columns(5)
                        If Me.RelatedColumns.Count > 5 Then
                            SystemR("rColumn5") = Me.RelatedColumns(5)
                        End If
                    End If
                    If Me.Columns.Count > 6 Then
                        SystemR("Column6") = Me.Columns(6)
                        If Me.RelatedColumns.Count > 6 Then
                            SystemR("rColumn6") = Me.RelatedColumns(6)
                        End If
                    End If
                    If Me.Columns.Count > 7 Then
                        SystemR("Column7") = Me.Columns(7)
                        If Me.RelatedColumns.Count > 7 Then
                            SystemR("rColumn7") = Me.RelatedColumns(7)
                        End If
                    End If
                    If Me.Columns.Count > 8 Then
                        SystemR("Column8") = Me.Columns(8)
                        If Me.RelatedColumns.Count > 8 Then
                            SystemR("rColumn8") = Me.RelatedColumns(8)
                        End If
                    End If
                    If Me.Columns.Count > 9 Then
                        SystemR("Column9") = Me.Columns(9)
                        If Me.RelatedColumns.Count > 9 Then
                            SystemR("rColumn9") = Me.RelatedColumns(9)
                        End If
                    End If

                    SystemR("rTable") = Me.RelatedTable
                    SystemR("Enforce") = Me.Enforce
                    SystemR("CascadeUpdate") = Me.CascadeUpdate
                    SystemR("CascadeDelete") = Me.CascadeDelete
                    SystemR("Priority") = Me.Priority
                    SystemR("Remove") = Me.Remove
                    SystemR("Enforce") = Me.Enforce

                Next
            End If
            ' Changes reach the database only here. An error in any earlier step skips this call,
            ' and nothing is written.
            SystemTable.Save(Code)

        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Removes every sysTableRelations row that has this relation's Table, Relation and Type.
    ''' Nothing is removed when there is no match.
    ''' </summary>
    Public Sub Delete()
        Dim SystemTable As dbTable
        Dim SystemT As DataTable
        Dim SystemR As DataRow
        Dim Code As String = ""

        Try
            ' The lookup is the same as in Save, so Delete removes exactly the rows that Save
            ' would update.
            SystemTable = New dbTable(Me.metaDBTable.metaDB.ConnectSystem, "Select * From sysTableRelations Where Table = '" & Replace(Me.metaDBTable.Table, "'", "''") & "' And Relation = '" & Replace(Me.Relation, "'", "''") & "' and Type = " & Type, "sysTableRelations", True, False, Code, Nothing)
            SystemT = SystemTable.DataTable
            ' Delete only marks each DataRow. The deletions are sent when SystemTable.Save runs.
            For Each SystemR In SystemT.Rows
                SystemR.Delete()
            Next
            SystemTable.Save(Code)

        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Builds a join condition that pairs each key column with the related column at the same
    ''' position, and passes the table and column names through the query's case helpers.
    ''' </summary>
    Public Function Expr(ByVal MetaDBQuery As metaDBQuery) As String
        Try
            Expr = ""

            ' For Orders(CustID, Region) related to Customers(ID, Zone), the result is
            ' "Orders.CustID = Customers.ID AND Orders.Region = Customers.Zone", apart from the
            ' casing the query applies. A key with no columns gives "".
            For c As Integer = 0 To Me.Columns.Count - 1
                If Expr <> "" Then Expr = Expr & " AND "
                ' RelatedColumns is indexed by each position in Columns. If it has fewer entries,
                ' the index throws and the catch below runs.
                Expr = Expr & MetaDBQuery.SetTableCase(Me.metaDBTable.DBTable) & "." & MetaDBQuery.SetColumnCase(Me.Columns.Item(c), False) & " = " & _
                       MetaDBQuery.SetTableCase(Me.RelatedDBTable) & "." & MetaDBQuery.SetColumnCase(Me.RelatedColumns.Item(c), False)
            Next

            Return Expr
        Catch ex As System.Exception
            MsgBox(ex.ToString)
            ' On any failure the message is shown and an empty condition is returned, so a caller
            ' cannot tell that from a key with no columns.
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Joins the key columns in order as bracketed names, so CustID and Region give "[CustID],
    ''' [Region]". An empty list gives "".
    ''' </summary>
    Public Function ColumnList() As String
        ColumnList = ""
        For Each Column As String In Me.Columns
            If ColumnList <> "" Then ColumnList = ColumnList & ", "
            ColumnList = ColumnList & "[" & Column & "]"
        Next
        Return ColumnList
    End Function

    ''' <summary>
    ''' Builds the same bracketed, comma-separated list from RelatedColumns. It is "" for primary
    ''' and unique keys, whose related list is empty.
    ''' </summary>
    Public Function RelatedColumnList() As String
        RelatedColumnList = ""
        For Each Column As String In Me.RelatedColumns
            If RelatedColumnList <> "" Then RelatedColumnList = RelatedColumnList & ", "
            RelatedColumnList = RelatedColumnList & "[" & Column & "]"
        Next
        Return RelatedColumnList
    End Function

End Class
