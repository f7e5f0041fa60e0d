' Declares the option enums of the metaDBQuery partial class and two helpers that work on
' identifier text. IsReservedWord tests one word against comma-delimited lists of SQL keywords
' from several dialects. KnownTerms rewrites a name in place through its ByRef argument, using a
' run of change calls. It then uses a temporary "<*" marker to apply rules only at the end of the
' name. The methods share no state. Option Compare Text makes the plain = comparisons in this file
' ignore case.
Option Compare Text

Imports System.Text
Imports Utilities
Imports DBUtilities

Partial Public Class metaDBQuery

  ''' <summary>
  ''' Four letter-case options numbered 0 to 3; nothing in this file reads them, so their effect
  ''' lies wherever a CaseType value is consumed.
  ''' </summary>
  Public Enum CaseType As Integer
    NoCase = 0
    LowerCase = 1
    UpperCase = 2
    TitleCase = 3
  End Enum

  ''' <summary>
  ''' Three layout options numbered 0 to 2, with SingleLine as the zero default an uninitialised
  ''' field of this type would hold.
  ''' </summary>
  Public Enum FormatType As Integer
    SingleLine = 0
    Compact = 1
    Extended = 2
  End Enum

  ''' <summary>
  ''' Values are set explicitly and leave gaps (5 to 49, 51 to 79, 81, 83 to 99 name no member), so
  ''' code that casts a stored integer to QueryType can get a value matching none of these names.
  ''' </summary>
  Public Enum QueryType As Integer
    SelectQuery = 0
    AppendQuery = 1
    UpdateQuery = 2
    DeleteQuery = 3
    MakeTableQuery = 4
    MultiStatement = 50
    SQLServerDDLStatement = 80
    JetDDLStatement = 82
    ' The kinds the program's SQL manager names.
    Union = 100
    ''' <summary>
    ''' From Union onward the values run consecutively from 100 to 111, one per kind.
    ''' </summary>
    SQL = 101
    Alter = 102
    Create = 103
    MSAccess = 104
    SQLServer = 105
    UpdateAccess = 106
    UpdateSQLServer = 107
    ORACLEQUERY = 108
    SQLSERVERQUERY = 109
    MSSQLScriptDropTrigger = 110
    MySQLScriptDropTrigger = 111
  End Enum

#Region " Reserved words "

  ''' <summary>
  ''' Returns True when Word, compared without regard to case, equals one entry of the keyword lists
  ''' below; a partial or prefix match never counts.
  ''' </summary>
  Public Function IsReservedWord(ByVal Word As String) As Boolean
    ' Wrapping the word in commas makes InStr match whole entries only. For example "Order"
    ' becomes ",Order," and is found in the O list, giving True. "Orders" becomes ",Orders," and
    ' appears nowhere, giving False even though ORDER is its prefix.
    Word = "," & Word & ","

    ' SQL-92 list, App. F
    ' Multiplatform list
    ' PostgreSQL list
    ' InFormix list, http://publib.boulder.ibm.com/infocenter/idshelp/v10/index.jsp?
    If InStr(",A,ABORT,ABS,ABSOLUTE,ACCESS,ACTION,ADA,ADD,ADMIN,AFTER,AGGREGATE,ALIAS,ALL,ALLOCATE,ALSO,ALTER,ALWAYS,ANALYSE,ANALYZE,AND,ANY,ARE,ARRAY,AS,ASC,ASENSITIVE,ASSERTION,ASSIGNMENT,ASYMMETRIC,AT,ATOMIC,ATTRIBUTE,ATTRIBUTES,AUDIT,AUTHORIZATION,AUTO_INCREMENT,AVG,AVG_ROW_LENGTH,BACKUP,BACKWARD,BEFORE,BEGIN,BERNOULLI,", Word, CompareMethod.Text) > 0 Then
      Return True
    ElseIf InStr(",BETWEEN,BIGINT,BINARY,BIT,BIT_LENGTH,BITVAR,BLOB,BOOL,BOOLEAN,BOTH,BREADTH,BREAK,BROWSE,BULK,BY,C,CACHE,CALL,CALLED,CARDINALITY,CASCADE,CASCADED,CASE,CAST,CATALOG,CATALOG_NAME,CEIL,CEILING,CHAIN,CHANGE,CHAR,CHAR_LENGTH,CHARACTER,CHARACTER_LENGTH,CHARACTER_SET_CATALOG,CHARACTER_SET_NAME,CHARACTER_SET_SCHEMA,", Word, CompareMethod.Text) > 0 Then
      Return True
    ElseIf InStr(",CHARACTERISTICS,CHARACTERS,CHECK,CHECKED,CHECKPOINT,CHECKSUM,CLASS,CLASS_ORIGIN,CLOB,CLOSE,CLUSTER,CLUSTERED,COALESCE,COBOL,COLLATE,COLLATION,COLLATION_CATALOG,COLLATION_NAME,COLLATION_SCHEMA,COLLECT,COLUMN,COLUMN_NAME,COLUMNS,COMMAND_FUNCTION,COMMAND_FUNCTION_CODE,COMMENT,COMMIT,COMMITTED,COMPLETION,COMPRESS,COMPUTE,", Word, CompareMethod.Text) > 0 Then
      Return True
    ElseIf InStr(",CONDITION,CONDITION_NUMBER,CONNECT,CONNECTION,CONNECTION_NAME,CONSTRAINT,CONSTRAINT_CATALOG,CONSTRAINT_NAME,CONSTRAINT_SCHEMA,CONSTRAINTS,CONSTRUCTOR,CONTAINS,CONTAINSTABLE,CONTINUE,CONVERSION,CONVERT,COPY,CORR,CORRESPONDING,COUNT,COVAR_POP,COVAR_SAMP,CREATE,CREATEDB,CREATEROLE,CREATEUSER,CROSS,CSV,CUBE,CUME_DIST,CURRENT,", Word, CompareMethod.Text) > 0 Then
      Return True
    ElseIf InStr(",CURRENT_DATE,CURRENT_DEFAULT_TRANSFORM_GROUP,CURRENT_PATH,CURRENT_ROLE,CURRENT_TIME,CURRENT_TIMESTAMP,CURRENT_TRANSFORM_GROUP_FOR_TYPE,CURRENT_USER,CURSOR,CURSOR_NAME,CYCLE,DATA,DATABASE,DATABASES,DATE,DATETIME,DATETIME_INTERVAL_CODE,DATETIME_INTERVAL_PRECISION,DAY,DAY_HOUR,DAY_MICROSECOND,DAY_MINUTE,DAY_SECOND,DAYOFMONTH,DAYOFWEEK,", Word, CompareMethod.Text) > 0 Then
      Return True
    ElseIf InStr(",DAYOFYEAR,DBCC,DEALLOCATE,DEC,DECIMAL,DECLARE,DEFAULT,DEFAULTS,DEFERRABLE,DEFERRED,DEFINED,DEFINER,DEGREE,DELAY_KEY_WRITE,DELAYED,DELETE,DELIMITER,DELIMITERS,DENSE_RANK,DENY,DEPTH,DEREF,DERIVED,DESC,DESCRIBE,DESCRIPTOR,DESTROY,DESTRUCTOR,DETERMINISTIC,DIAGNOSTICS,DICTIONARY,DISABLE,DISCONNECT,DISK,DISPATCH,DISTINCT,DISTINCTROW,DISTRIBUTED,", Word, CompareMethod.Text) > 0 Then
      Return True
    ElseIf InStr(",DIV,DO,DOMAIN,DOUBLE,DROP,DUAL,DUMMY,DUMP,DYNAMIC,DYNAMIC_FUNCTION,DYNAMIC_FUNCTION_CODE,EACH,ELEMENT,ELSE,ELSEIF,ENABLE,ENCLOSED,ENCODING,ENCRYPTED,END,END-EXEC,ENUM,EQUALS,ERRLVL,ESCAPE,ESCAPED,EVERY,EXCEPT,EXCEPTION,EXCLUDE,EXCLUDING,EXCLUSIVE,EXEC,EXECUTE,EXISTING,EXISTS,EXIT,EXP,EXPLAIN,EXTERNAL,EXTRACT,FALSE,FETCH,FIELDS,FILE,", Word, CompareMethod.Text) > 0 Then
      Return True
    ElseIf InStr(",FILLFACTOR,FILTER,FINAL,FIRST,FLOAT,FLOAT4,FLOAT8,FLOOR,FLUSH,FOLLOWING,FOR,FORCE,FOREIGN,FORTRAN,FORWARD,FOUND,FREE,FREETEXT,FREETEXTTABLE,FREEZE,FROM,FULL,FULLTEXT,FUNCTION,FUSION,G,GENERAL,GENERATED,GET,GLOBAL,GO,GOTO,GRANT,GRANTED,GRANTS,GREATEST,GROUP,GROUPING,HANDLER,HAVING,HEADER,HEAP,HIERARCHY,HIGH_PRIORITY,HOLD,HOLDLOCK,", Word, CompareMethod.Text) > 0 Then
      Return True
    ElseIf InStr(",HOST,HOSTS,HOUR,HOUR_MICROSECOND,HOUR_MINUTE,HOUR_SECOND,IDENTIFIED,IDENTITY,IDENTITY_INSERT,IDENTITYCOL,IF,IGNORE,ILIKE,IMMEDIATE,IMMUTABLE,IMPLEMENTATION,IMPLICIT,IN,INCLUDE,INCLUDING,INCREMENT,INDEX,INDICATOR,INFILE,INFIX,INHERIT,INHERITS,INITIAL,INITIALIZE,INITIALLY,INNER,INOUT,INPUT,INSENSITIVE,INSERT,INSERT_ID,INSTANCE,INSTANTIABLE,", Word, CompareMethod.Text) > 0 Then
      Return True
    ElseIf InStr(",INSTEAD,INT,INT1,INT2,INT3,INT4,INT8,INTEGER,INTERSECT,INTERSECTION,INTERVAL,INTO,INVOKER,IS,ISAM,ISNULL,ISOLATION,ITERATE,JOIN,K,KEY,KEY_MEMBER,KEY_TYPE,KEYS,KILL,LANCOMPILER,LANGUAGE,LARGE,LAST,LAST_INSERT_ID,LATERAL,LEADING,LEAST,LEAVE,LEFT,LENGTH,LESS,LEVEL,LIKE,LIMIT,LINENO,LINES,LISTEN,LN,LOAD,LOCAL,LOCALTIME,LOCALTIMESTAMP,LOCATION,LOCATOR,", Word, CompareMethod.Text) > 0 Then
      Return True
    ElseIf InStr(",LOCK,LOGIN,LOGS,LONG,LONGBLOB,LONGTEXT,LOOP,LOW_PRIORITY,LOWER,M,MAP,MATCH,MATCHED,MAX,MAX_ROWS,MAXEXTENTS,MAXVALUE,MEDIUMBLOB,MEDIUMINT,MEDIUMTEXT,MEMBER,MERGE,MESSAGE_LENGTH,MESSAGE_OCTET_LENGTH,MESSAGE_TEXT,METHOD,MIDDLEINT,MIN,MIN_ROWS,MINUS,MINUTE,MINUTE_MICROSECOND,MINUTE_SECOND,MINVALUE,MLSLABEL,MOD,MODE,MODIFIES,MODIFY,MODULE,MONTH,", Word, CompareMethod.Text) > 0 Then
      Return True
    ElseIf InStr(",MONTHNAME,MORE,MOVE,MULTISET,MUMPS,MYISAM,NAME,NAMES,NATIONAL,NATURAL,NCHAR,NCLOB,NESTING,NEW,NEXT,NO,NO_WRITE_TO_BINLOG,NOAUDIT,NOCHECK,NOCOMPRESS,NOCREATEDB,NOCREATEROLE,NOCREATEUSER,NOINHERIT,NOLOGIN,NONCLUSTERED,NONE,NORMALIZE,NORMALIZED,NOSUPERUSER,NOT,NOTHING,NOTIFY,NOTNULL,NOWAIT,NULL,NULLABLE,NULLIF,NULLS,NUMBER,NUMERIC,OBJECT,OCTET_LENGTH,", Word, CompareMethod.Text) > 0 Then
      Return True
    ElseIf InStr(",OCTETS,OF,OFF,OFFLINE,OFFSET,OFFSETS,OIDS,OLD,ON,ONLINE,ONLY,OPEN,OPENDATASOURCE,OPENQUERY,OPENROWSET,OPENXML,OPERATION,OPERATOR,OPTIMIZE,OPTION,OPTIONALLY,OPTIONS,OR,ORDER,ORDERING,ORDINALITY,OTHERS,OUT,OUTER,OUTFILE,OUTPUT,OVER,OVERLAPS,OVERLAY,OVERRIDING,OWNER,PACK_KEYS,PAD,PARAMETER,PARAMETER_MODE,PARAMETER_NAME,PARAMETER_ORDINAL_POSITION,PARAMETER_SPECIFIC_CATALOG,", Word, CompareMethod.Text) > 0 Then
      Return True
    ElseIf InStr(",PARAMETER_SPECIFIC_NAME,PARAMETER_SPECIFIC_SCHEMA,PARAMETERS,PARTIAL,PARTITION,PASCAL,PASSWORD,PATH,PCTFREE,PERCENT,PERCENT_RANK,PERCENTILE_CONT,PERCENTILE_DISC,PLACING,PLAN,PLI,POSITION,POSTFIX,POWER,PRECEDING,PRECISION,PREFIX,PREORDER,PREPARE,PREPARED,PRESERVE,PRIMARY,PRINT,PRIOR,PRIVILEGES,PROC,PROCEDURAL,PROCEDURE,PROCESS,PROCESSLIST,PUBLIC,PURGE,", Word, CompareMethod.Text) > 0 Then
      Return True
    ElseIf InStr(",QUOTE,RAID0,RAISERROR,RANGE,RANK,RAW,READ,READS,READTEXT,REAL,RECHECK,RECONFIGURE,RECURSIVE,REF,REFERENCES,REFERENCING,REGEXP,REGR_AVGX,REGR_AVGY,REGR_COUNT,REGR_INTERCEPT,REGR_R2,REGR_SLOPE,REGR_SXX,REGR_SXY,REGR_SYY,REINDEX,RELATIVE,RELEASE,RELOAD,RENAME,REPEAT,REPEATABLE,REPLACE,REPLICATION,REQUIRE,RESET,RESIGNAL,RESOURCE,RESTART,RESTORE,RESTRICT,RESULT,RETURN,", Word, CompareMethod.Text) > 0 Then
      Return True
    ElseIf InStr(",RETURNED_CARDINALITY,RETURNED_LENGTH,RETURNED_OCTET_LENGTH,RETURNED_SQLSTATE,RETURNS,REVOKE,RIGHT,RLIKE,ROLE,ROLLBACK,ROLLUP,ROUTINE,ROUTINE_CATALOG,ROUTINE_NAME,ROUTINE_SCHEMA,ROW,ROW_COUNT,ROW_NUMBER,ROWCOUNT,ROWGUIDCOL,ROWID,ROWNUM,ROWS,RULE,SAVE,SAVEPOINT,SCALE,SCHEMA,SCHEMA_NAME,SCHEMAS,SCOPE,SCOPE_CATALOG,SCOPE_NAME,SCOPE_SCHEMA,SCROLL,SEARCH,SECOND,SECOND_MICROSECOND,SECTION,", Word, CompareMethod.Text) > 0 Then
      Return True
    ElseIf InStr(",SECURITY,SELECT,SELF,SENSITIVE,SEPARATOR,SEQUENCE,SERIALIZABLE,SERVER_NAME,SESSION,SESSION_USER,SET,SETOF,SETS,SETUSER,SHARE,SHOW,SHUTDOWN,SIGNAL,SIMILAR,SIMPLE,SIZE,SMALLINT,SOME,SONAME,SOURCE,SPACE,SPATIAL,SPECIFIC,SPECIFIC_NAME,SPECIFICTYPE,SQL,SQL_BIG_RESULT,SQL_BIG_SELECTS,SQL_BIG_TABLES,SQL_CALC_FOUND_ROWS,SQL_LOG_OFF,SQL_LOG_UPDATE,SQL_LOW_PRIORITY_UPDATES,SQL_SELECT_LIMIT,", Word, CompareMethod.Text) > 0 Then
      Return True
    ElseIf InStr(",SQL_SMALL_RESULT,SQL_WARNINGS,SQLCA,SQLCODE,SQLERROR,SQLEXCEPTION,SQLSTATE,SQLWARNING,SQRT,SSL,STABLE,START,STARTING,STATE,STATEMENT,STATIC,STATISTICS,STATUS,STDDEV_POP,STDDEV_SAMP,STDIN,STDOUT,STORAGE,STRAIGHT_JOIN,STRICT,STRING,STRUCTURE,STYLE,SUBCLASS_ORIGIN,SUBLIST,SUBMULTISET,SUBSTRING,SUCCESSFUL,SUM,SUPERUSER,SYMMETRIC,SYNONYM,SYSDATE,SYSID,SYSTEM,SYSTEM_USER,TABLE,TABLE_NAME,", Word, CompareMethod.Text) > 0 Then
      Return True
    ElseIf InStr(",TABLES,TABLESAMPLE,TABLESPACE,TEMP,TEMPLATE,TEMPORARY,TERMINATE,TERMINATED,TEXT,TEXTSIZE,THAN,THEN,TIES,TIME,TIMESTAMP,TIMEZONE_HOUR,TIMEZONE_MINUTE,TINYBLOB,TINYINT,TINYTEXT,TO,TOAST,TOP,TOP_LEVEL_COUNT,TRAILING,TRAN,TRANSACTION,TRANSACTION_ACTIVE,TRANSACTIONS_COMMITTED,TRANSACTIONS_ROLLED_BACK,TRANSFORM,TRANSFORMS,TRANSLATE,TRANSLATION,TREAT,TRIGGER,TRIGGER_CATALOG,", Word, CompareMethod.Text) > 0 Then
      Return True
    ElseIf InStr(",TRIGGER_NAME,TRIGGER_SCHEMA,TRIM,TRUE,TRUNCATE,TRUSTED,TSEQUAL,TYPE,UESCAPE,UID,UNBOUNDED,UNCOMMITTED,UNDER,UNDO,UNENCRYPTED,UNION,UNIQUE,UNKNOWN,UNLISTEN,UNLOCK,UNNAMED,UNNEST,UNSIGNED,UNTIL,UPDATE,UPDATETEXT,UPPER,USAGE,USE,USER,USER_DEFINED_TYPE_CATALOG,USER_DEFINED_TYPE_CODE,USER_DEFINED_TYPE_NAME,USER_DEFINED_TYPE_SCHEMA,USING,UTC_DATE,UTC_TIME,UTC_TIMESTAMP,VACUUM,VALID,", Word, CompareMethod.Text) > 0 Then
      Return True
    ElseIf InStr(",VALIDATE,VALIDATOR,VALUE,VALUES,VAR_POP,VAR_SAMP,VARBINARY,VARCHAR,VARCHAR2,VARCHARACTER,VARIABLE,VARIABLES,VARYING,VERBOSE,VIEW,VOLATILE,WAITFOR,WHEN,WHENEVER,WHERE,WHILE,WIDTH_BUCKET,WINDOW,WITH,WITHIN,WITHOUT,WORK,WRITE,WRITETEXT,X509,XOR,YEAR,YEAR_MONTH,ZEROFILL,ZONE,", Word, CompareMethod.Text) > 0 Then
      Return True
    Else
      ' Reached only after all chunks miss, so the result is False for any word not listed,
      ' including ordinary column names.
      Return False
    End If
  End Function

  ''' <summary>
  ''' Rewrites Strg in place and returns nothing, so callers see the result only through the ByRef
  ''' argument. A fixed list of domain words goes first, then the end-of-name rules for id, id1,
  ''' id2, End and no, which depend on the "&lt;*" marker added and later removed here.
  ''' </summary>
  Public Sub KnownTerms(ByRef Strg As String)

    ' This is to avoid names that may be difficult for ODBC sql.

    change(Strg, "Test", "Test")
    ' Each call passes the same text as search and replacement, so any effect comes from how
    ' change matches inside Strg. The calls run in order on the same string, so each one sees what
    ' the earlier ones left; "Date", for instance, runs before "DateStart" and "DateEnd".
    change(Strg, "Abandon", "Abandon")
    change(Strg, "Active", "Active")
    change(Strg, "Air", "Air")
    change(Strg, "Amber", "Amber")
    change(Strg, "Angle", "Angle")
    change(Strg, "Analysis", "Analysis")
    change(Strg, "Area", "Area")
    change(Strg, "Axis", "Axis")
    change(Strg, "Auto", "Auto")
    change(Strg, "Angle", "Angle")
    change(Strg, "Auto", "Auto")
    change(Strg, "Block", "Block")
    change(Strg, "Capacity", "Capacity")
    change(Strg, "Cause", "Cause")
    change(Strg, "Cell", "Cell")
    change(Strg, "Client", "Client")
    change(Strg, "Code", "Code")
    change(Strg, "Company", "Company")
    change(Strg, "Conversion", "Conversion")
    change(Strg, "Contractor", "Contractor")
    change(Strg, "Coordinate", "Coordinate")
    change(Strg, "Count", "Count")
    change(Strg, "Coh", "Coh")
    change(Strg, "CPT", "CPT")
    change(Strg, "Curve", "Curve")
    change(Strg, "Data", "Data")
    change(Strg, "Date", "Date")
    change(Strg, "DateStart", "DateStart")
    change(Strg, "DateEnd", "DateEnd")
    change(Strg, "Default", "Default")
    change(Strg, "Density", "Density")
    change(Strg, "Depth", "Depth")
    change(Strg, "Designation", "Designation")
    change(Strg, "Description", "Description")
    change(Strg, "Distance", "Distance")
    change(Strg, "Down", "Down")
    change(Strg, "Drive", "Drive")
    change(Strg, "Efficiency", "Efficiency")
    change(Strg, "Elevation", "Elevation")
    change(Strg, "Encl", "Encl")
    change(Strg, "Event", "Event")
    change(Strg, "Error", "Error")
    change(Strg, "Estim", "Estim")
    change(Strg, "Extent", "Extent")
    change(Strg, "File", "File")
    change(Strg, "Flow", "Flow")
    change(Strg, "Force", "Force")
    change(Strg, "From", "From")
    change(Strg, "Generate", "Generate")
    change(Strg, "Geo", "Geo")
    change(Strg, "Group", "Group")
    change(Strg, "Grout", "Grout")
    change(Strg, "Ident", "Ident")
    change(Strg, "Initials", "Initials")
    change(Strg, "Intake", "Intake")
    change(Strg, "Item", "Item")
    change(Strg, "Layer", "Layer")
    change(Strg, "Length", "Length")
    change(Strg, "Limit", "Limit")
    change(Strg, "List", "List")
    change(Strg, "Lost", "Lost")
    change(Strg, "Main", "Main")
    change(Strg, "Mass", "Mass")
    change(Strg, "Max", "Max")
    change(Strg, "Method", "Method")
    change(Strg, "Min", "Min")
    change(Strg, "Modulus", "Modulus")
    change(Strg, "Name", "Name")
    change(Strg, "Notes", "Notes")
    change(Strg, "Plan", "Plan")
    change(Strg, "Planning", "Planning")
    change(Strg, "Parameter", "Parameter")
    change(Strg, "Percent", "Percent")
    change(Strg, "Period", "Period")
    change(Strg, "Permit", "Permit")
    change(Strg, "Phi", "Phi")
    change(Strg, "Point", "Point")
    change(Strg, "Planned", "Planned")
    change(Strg, "Planning", "Planning")
    change(Strg, "Project", "Project")
    change(Strg, "Purpose", "Purpose")
    change(Strg, "Quality", "Quality")
    change(Strg, "Rating", "Rating")
    change(Strg, "Reading", "Reading")
    change(Strg, "Ref", "Ref")
    change(Strg, "Report", "Report")
    change(Strg, "Remark", "Remark")
    change(Strg, "Result", "Result")
    change(Strg, "Sample", "Sample")
    change(Strg, "Sand", "Sand")
    change(Strg, "Scope", "Scope")
    change(Strg, "Shear", "Shear")
    change(Strg, "Section", "Section")
    change(Strg, "Sequence", "Sequence")
    change(Strg, "Series", "Series")
    change(Strg, "Site", "Site")
    change(Strg, "Size", "Size")
    change(Strg, "Soil", "Soil")
    change(Strg, "SPT", "SPT")
    change(Strg, "Sounding", "Sounding")
    change(Strg, "Stat", "Stat")
    change(Strg, "Start", "Start")
    change(Strg, "Station", "Station")
    change(Strg, "Strain", "Strain")
    change(Strg, "Strata", "Strata")
    change(Strg, "Strength", "Strength")
    change(Strg, "Surface", "Surface")
    change(Strg, "Symbol", "Symbol")
    change(Strg, "Synonym", "Synonym")
    change(Strg, "Tare", "Tare")
    change(Strg, "Tech", "Tech")
    change(Strg, "Top", "Top")
    change(Strg, "Type", "Type")
    change(Strg, "Unit", "Unit")
    change(Strg, "Use", "Use")
    change(Strg, "Value", "Value")
    change(Strg, "Volume", "Volume")
    change(Strg, "Water", "Water")
    change(Strg, "Year", "Year")
    change(Strg, "Read", "Read")
    change(Strg, "Write", "Write")
    change(Strg, "Delete", "Delete")

    ' Appends a marker that normal names do not contain, so a search text ending in "<*" can match
    ' only at the very end of the name.
    Strg = Strg & "<*"
    ' Example trace, if change replaces the matched text: "Siteid" becomes "Siteid<*", and "id<*"
    ' then matches its last four characters, leaving "SiteId". The replacement text carries no
    ' marker, so once an end rule has matched, the marker is gone and no later end rule can match.
    change(Strg, "id<*", "Id")
    ' A bracketed name ends in "]" rather than the letters, so each end rule has a twin that
    ' includes the closing bracket; "[Siteid]<*" gives "[SiteId]".
    change(Strg, "id]<*", "Id]")
    change(Strg, "id1<*", "Id1")         ' can be double counted, not a major problem...
    change(Strg, "id1]<*", "Id1]")
    change(Strg, "id2<*", "Id2")         ' can be double counted, not a major problem...
    change(Strg, "id2]<*", "Id2]")
    ' Only a trailing "End" is targeted, so a name that has "End" in the middle is left to the
    ' plain rules above.
    change(Strg, "End<*", "End")
    change(Strg, "End]<*", "End]")
    ' This search text has no marker, so unlike the lines around it, it is not tied to the end of
    ' the name and can match anywhere in Strg.
    change(Strg, "Guid", "Guid")

    ' Under Option Compare Text both tests ignore case, so a name starting with "no" passes the
    ' first test. Right looks at the last two characters, and these are still the "<*" marker
    ' unless an earlier end rule has removed it.
    If Mid(Strg, 1, 2) = "No" OrElse Right(Strg, 2) = "No" Then
      change(Strg, "No", "No")
    End If
    ' The trailing form of "no" is handled separately from the test above, through the marker, in
    ' the same way as the id rules.
    change(Strg, "no<*", "No")
    change(Strg, "no]<*", "No]")
    ' Removes the marker if no end rule consumed it, so Strg never leaves this method with "<*"
    ' still attached; a name that matched an end rule has already lost it.
    change(Strg, "<*", "")
  End Sub

#End Region

End Class
