''' <summary>
''' Holds one screen record belonging to an intake as typed properties copied from a DataRow, and
''' converts it back to that row and to a PCJupiterXLProd.screen object. Each constructor either
''' wraps an existing row or creates a new row in the borehole's dataset, and both fill the
''' properties through Load. Edits to the properties reach the row only when UpdateRow is called.
''' JupiterObj reads the row, not the properties, so UpdateRow has to run first. Shared FindBy
''' functions return predicates for searching lists of screens. The constructors, Load and UpdateRow
''' show errors in a message box instead of throwing them, while JupiterObj returns Nothing.
''' </summary>
Public Class Screen
    Inherits JupiterObject

    ''' <summary>
    ''' Public backing fields for the properties below. Load and UpdateRow go through the
    ''' properties, so writing a field directly has the same effect as setting its property.
    ''' </summary>
    Public _GUID_INTAKE As System.Guid
    Public _BOREHOLEID As System.Int64
    Public _BOREHOLENO As String
    Public _INTAKEID As System.Int64
    Public _INTAKENO As System.Int64
    Public _GUID As System.Guid
    Public _SCREENID As System.Int64
    Public _SCREENNO As System.Int64

    ''' <summary>
    ''' -999, an empty string or 1/1/1900 are the fallbacks Load passes to nz for these columns, so
    ''' after a load those values may stand for an empty column rather than a real measurement.
    ''' </summary>
    Public _TOP As Double
    Public _BOTTOM As Double
    Public _DIAMETER As Double
    Public _UNIT As String
    Public _DIAMETERMM As System.Int64
    Public _MATERIAL As String
    Public _STRENGTH As System.Int64
    Public _SLOTOPENIN As Double
    Public _STARTDATE As Date
    Public _ENDDATE As Date
    Public _WALLTHICKN As System.Int64
    Public _FITTING As String
    Public _TOPBOTQUALI As String
    Public _INSERTDATE As Date
    Public _UPDATEDATE As Date
    Public _INSERTUSER As String
    Public _UPDATEUSER As String

    Public Property GUID_INTAKE() As System.Guid
        Get
            Return _GUID_INTAKE
        End Get
        Set(value As System.Guid)
            _GUID_INTAKE = value
        End Set
    End Property

    Public Property BOREHOLEID() As System.Int64
        Get
            Return _BOREHOLEID
        End Get
        Set(value As System.Int64)
            _BOREHOLEID = value
        End Set
    End Property

    Public Property BOREHOLENO() As String
        Get
            Return _BOREHOLENO
        End Get
        Set(value As String)
            _BOREHOLENO = value
        End Set
    End Property

    Public Property INTAKEID() As System.Int64
        Get
            Return _INTAKEID
        End Get
        Set(value As System.Int64)
            _INTAKEID = value
        End Set
    End Property

    Public Property INTAKENO() As System.Int64
        Get
            Return _INTAKENO
        End Get
        Set(value As System.Int64)
            _INTAKENO = value
        End Set
    End Property

    Public Property GUID() As System.Guid
        Get
            Return _GUID
        End Get
        Set(value As System.Guid)
            _GUID = value
        End Set
    End Property

    Public Property SCREENID() As System.Int64
        Get
            Return _SCREENID
        End Get
        Set(value As System.Int64)
            _SCREENID = value
        End Set
    End Property

    Public Property SCREENNO() As System.Int64
        Get
            Return _SCREENNO
        End Get
        Set(value As System.Int64)
            _SCREENNO = value
        End Set
    End Property

    Public Property TOP() As Double
        Get
            Return _TOP
        End Get
        Set(value As Double)
            _TOP = value
        End Set
    End Property

    Public Property BOTTOM() As Double
        Get
            Return _BOTTOM
        End Get
        Set(value As Double)
            _BOTTOM = value
        End Set
    End Property

    Public Property DIAMETER() As Double
        Get
            Return _DIAMETER
        End Get
        Set(value As Double)
            _DIAMETER = value
        End Set
    End Property

    Public Property UNIT() As String
        Get
            Return _UNIT
        End Get
        Set(value As String)
            _UNIT = value
        End Set
    End Property

    Public Property DIAMETERMM() As System.Int64
        Get
            Return _DIAMETERMM
        End Get
        Set(value As System.Int64)
            _DIAMETERMM = value
        End Set
    End Property

    Public Property MATERIAL() As String
        Get
            Return _MATERIAL
        End Get
        Set(value As String)
            _MATERIAL = value
        End Set
    End Property

    Public Property STRENGTH() As System.Int64
        Get
            Return _STRENGTH
        End Get
        Set(value As System.Int64)
            _STRENGTH = value
        End Set
    End Property

    Public Property SLOTOPENIN() As Double
        Get
            Return _SLOTOPENIN
        End Get
        Set(value As Double)
            _SLOTOPENIN = value
        End Set
    End Property

    Public Property STARTDATE() As Date
        Get
            Return _STARTDATE
        End Get
        Set(value As Date)
            _STARTDATE = value
        End Set
    End Property

    Public Property ENDDATE() As Date
        Get
            Return _ENDDATE
        End Get
        Set(value As Date)
            _ENDDATE = value
        End Set
    End Property

    Public Property WALLTHICKN() As System.Int64
        Get
            Return _WALLTHICKN
        End Get
        Set(value As System.Int64)
            _WALLTHICKN = value
        End Set
    End Property

    Public Property FITTING() As String
        Get
            Return _FITTING
        End Get
        Set(value As String)
            _FITTING = value
        End Set
    End Property

    Public Property TOPBOTQUALI() As String
        Get
            Return _TOPBOTQUALI
        End Get
        Set(value As String)
            _TOPBOTQUALI = value
        End Set
    End Property

    Public Property INSERTDATE() As Date
        Get
            Return _INSERTDATE
        End Get
        Set(value As Date)
            _INSERTDATE = value
        End Set
    End Property

    Public Property UPDATEDATE() As Date
        Get
            Return _UPDATEDATE
        End Get
        Set(value As Date)
            _UPDATEDATE = value
        End Set
    End Property

    Public Property INSERTUSER() As String
        Get
            Return _INSERTUSER
        End Get
        Set(value As String)
            _INSERTUSER = value
        End Set
    End Property

    Public Property UPDATEUSER() As String
        Get
            Return _UPDATEUSER
        End Get
        Set(value As String)
            _UPDATEUSER = value
        End Set
    End Property

    ''' <summary>
    ''' Parent links set by the data constructors. Borehole is always taken from Intake.Borehole, so
    ''' both point into the same hierarchy and the same JupiterDataSet.
    ''' </summary>
    Public Borehole As Borehole
    Public Intake As Intake

    ''' <summary>
    ''' Leaves DataRow, Intake and Borehole unset, so a DataRow must be assigned before UpdateRow or
    ''' JupiterObj is called.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Wraps a row that already exists in a table. Intake must not be Nothing, because its Borehole
    ''' is read before anything else. An exception here leaves the object partly set up and is only
    ''' shown to the user.
    ''' </summary>
    Public Sub New(Intake As Intake, DataRow As DataRow)

        Try

            Me.Intake = Intake
            Me.Borehole = Me.Intake.Borehole
            Me.DataRow = DataRow

            ' Fills every property from the row, so after construction properties and row agree
            ' until one side is changed.
            Load(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Creates a brand-new screen row under the given intake, with the given GUID, and appends it
    ''' to the borehole dataset's ScreenDataTab.
    ''' </summary>
    Public Sub New(Intake As Intake, JupiterGuid As System.Guid)

        Try

            Me.Intake = Intake
            Me.Borehole = Intake.Borehole
            ' LoadEmpty("Screen") runs before ScreenDataTab is used to create the row.
            Me.Borehole.JupiterDataSet.LoadEmpty("Screen")
            DataRow = Me.Borehole.JupiterDataSet.ScreenDataTab.NewRow

            ' Loading the fresh row sets every property from whatever the new row holds, including
            ' its column defaults, before the identifying values are filled in.
            Load(DataRow)

            ' Links the screen to its parent through the intake's GUID rather than through
            ' INTAKEID, which stays at the value loaded from the new row.
            GUID_INTAKE = Me.Intake.GUID

            Me.GUID = JupiterGuid

            ' The properties are written into the row before it is added, so the row enters the
            ' table already carrying both GUIDs. Adding first and writing afterwards would expose
            ' a row with the defaults.
            UpdateRow()
            Me.Borehole.JupiterDataSet.ScreenDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Copies each column of the row into the matching property. Numeric columns pass -999, text
    ''' columns an empty string, date columns 1/1/1900 and GUID columns Guid.Empty as the fallback.
    ''' Because all assignments share one Try, a failure on one column stops the rest, which keep
    ''' their previous values or type defaults.
    ''' </summary>
    Private Sub Load(DataRow As DataRow)

        Dim ssql As String = ""

        Try

            ' GUID columns go through ngz instead of nz, with Guid.Empty as the fallback.
            GUID_INTAKE = Utilities.Strings.ngz(DataRow("GUID_INTAKE"), System.Guid.Empty)
            BOREHOLEID = Utilities.Strings.nz(DataRow("BOREHOLEID"), -999)
            BOREHOLENO = Utilities.Strings.nz(DataRow("BOREHOLENO"), "")
            INTAKEID = Utilities.Strings.nz(DataRow("INTAKEID"), -999)
            INTAKENO = Utilities.Strings.nz(DataRow("INTAKENO"), -999)
            GUID = Utilities.Strings.ngz(DataRow("GUID"), System.Guid.Empty)
            SCREENID = Utilities.Strings.nz(DataRow("SCREENID"), -999)
            SCREENNO = Utilities.Strings.nz(DataRow("SCREENNO"), -999)
            TOP = Utilities.Strings.nz(DataRow("TOP"), -999)
            BOTTOM = Utilities.Strings.nz(DataRow("BOTTOM"), -999)
            DIAMETER = Utilities.Strings.nz(DataRow("DIAMETER"), -999)
            UNIT = Utilities.Strings.nz(DataRow("UNIT"), "")
            DIAMETERMM = Utilities.Strings.nz(DataRow("DIAMETERMM"), -999)
            MATERIAL = Utilities.Strings.nz(DataRow("MATERIAL"), "")
            STRENGTH = Utilities.Strings.nz(DataRow("STRENGTH"), -999)
            SLOTOPENIN = Utilities.Strings.nz(DataRow("SLOTOPENIN"), -999)
            STARTDATE = Utilities.Strings.nz(DataRow("STARTDATE"), #1/1/1900#)
            ENDDATE = Utilities.Strings.nz(DataRow("ENDDATE"), #1/1/1900#)
            WALLTHICKN = Utilities.Strings.nz(DataRow("WALLTHICKN"), -999)
            FITTING = Utilities.Strings.nz(DataRow("FITTING"), "")
            TOPBOTQUALI = Utilities.Strings.nz(DataRow("TOPBOTQUALI"), "")
            INSERTDATE = Utilities.Strings.nz(DataRow("INSERTDATE"), #1/1/1900#)
            UPDATEDATE = Utilities.Strings.nz(DataRow("UPDATEDATE"), #1/1/1900#)
            INSERTUSER = Utilities.Strings.nz(DataRow("INSERTUSER"), "")
            UPDATEUSER = Utilities.Strings.nz(DataRow("UPDATEUSER"), "")

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Writes every property back to the column of the same name on the current DataRow. It uses
    ''' the same fallbacks as Load, so a load followed by UpdateRow hands each property to nulv with
    ''' the fallback Load used for it. This must be called after editing properties and before
    ''' JupiterObj, since JupiterObj reads only the row.
    ''' </summary>
    Public Sub UpdateRow()

        Dim ssql As String = ""

        Try

            DataRow("GUID_INTAKE") = Utilities.Strings.nulv(GUID_INTAKE, System.Guid.Empty)
            DataRow("BOREHOLEID") = Utilities.Strings.nulv(BOREHOLEID, -999)
            DataRow("BOREHOLENO") = Utilities.Strings.nulv(BOREHOLENO, "")
            DataRow("INTAKEID") = Utilities.Strings.nulv(INTAKEID, -999)
            DataRow("INTAKENO") = Utilities.Strings.nulv(INTAKENO, -999)
            DataRow("GUID") = Utilities.Strings.nulv(GUID, System.Guid.Empty)
            DataRow("SCREENID") = Utilities.Strings.nulv(SCREENID, -999)
            DataRow("SCREENNO") = Utilities.Strings.nulv(SCREENNO, -999)
            DataRow("TOP") = Utilities.Strings.nulv(TOP, -999)
            DataRow("BOTTOM") = Utilities.Strings.nulv(BOTTOM, -999)
            DataRow("DIAMETER") = Utilities.Strings.nulv(DIAMETER, -999)
            DataRow("UNIT") = Utilities.Strings.nulv(UNIT, "")
            DataRow("DIAMETERMM") = Utilities.Strings.nulv(DIAMETERMM, -999)
            DataRow("MATERIAL") = Utilities.Strings.nulv(MATERIAL, "")
            DataRow("STRENGTH") = Utilities.Strings.nulv(STRENGTH, -999)
            DataRow("SLOTOPENIN") = Utilities.Strings.nulv(SLOTOPENIN, -999)
            DataRow("STARTDATE") = Utilities.Strings.nulv(STARTDATE, #1/1/1900#)
            DataRow("ENDDATE") = Utilities.Strings.nulv(ENDDATE, #1/1/1900#)
            DataRow("WALLTHICKN") = Utilities.Strings.nulv(WALLTHICKN, -999)
            DataRow("FITTING") = Utilities.Strings.nulv(FITTING, "")
            DataRow("TOPBOTQUALI") = Utilities.Strings.nulv(TOPBOTQUALI, "")
            DataRow("INSERTDATE") = Utilities.Strings.nulv(INSERTDATE, #1/1/1900#)
            DataRow("UPDATEDATE") = Utilities.Strings.nulv(UPDATEDATE, #1/1/1900#)
            DataRow("INSERTUSER") = Utilities.Strings.nulv(INSERTUSER, "")
            DataRow("UPDATEUSER") = Utilities.Strings.nulv(UPDATEUSER, "")

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Builds a PCJupiterXLProd.screen from the current DataRow. A column is copied only when the
    ''' table has it and its value is not DBNull, so a missing or empty column leaves the target
    ''' member untouched. For most numeric and date members the matching Specified flag is set
    ''' alongside the value.
    ''' </summary>
    Public Function JupiterObj() As PCJupiterXLProd.screen

        ' Runs outside the Try, so DataRow must already be set or the call throws to the caller
        ' instead of returning Nothing.
        Dim DataTable As DataTable = DataRow.Table

        Dim ret As New PCJupiterXLProd.screen

        Try

            ' GUIDs are copied as their string form, and text columns are trimmed of surrounding
            ' spaces before assignment.
            If DataTable.Columns.Contains("GUID_INTAKE") AndAlso IsDBNull(DataRow("GUID_INTAKE")) = False Then ret.guidIntake = DataRow("GUID_INTAKE").ToString
            If DataTable.Columns.Contains("BOREHOLEID") AndAlso IsDBNull(DataRow("BOREHOLEID")) = False Then ret.boreholeid = CLng(DataRow("BOREHOLEID")) : ret.boreholeidSpecified = True
            If DataTable.Columns.Contains("BOREHOLENO") AndAlso IsDBNull(DataRow("BOREHOLENO")) = False Then ret.boreholeno = Trim(DataRow("BOREHOLENO"))
            If DataTable.Columns.Contains("INTAKEID") AndAlso IsDBNull(DataRow("INTAKEID")) = False Then ret.intakeid = CLng(DataRow("INTAKEID")) : ret.intakeidSpecified = True
            If DataTable.Columns.Contains("INTAKENO") AndAlso IsDBNull(DataRow("INTAKENO")) = False Then ret.intakeno = CLng(DataRow("INTAKENO")) : ret.intakenoSpecified = True
            If DataTable.Columns.Contains("GUID") AndAlso IsDBNull(DataRow("GUID")) = False Then ret.guid = DataRow("GUID").ToString
            If DataTable.Columns.Contains("SCREENID") AndAlso IsDBNull(DataRow("SCREENID")) = False Then ret.screenid = CLng(DataRow("SCREENID")) : ret.screenidSpecified = True
            ' SCREENNO, TOP and BOTTOM are assigned without setting any Specified flag, unlike the
            ' other numeric columns.
            If DataTable.Columns.Contains("SCREENNO") AndAlso IsDBNull(DataRow("SCREENNO")) = False Then ret.screenno = CLng(DataRow("SCREENNO"))
            If DataTable.Columns.Contains("TOP") AndAlso IsDBNull(DataRow("TOP")) = False Then ret.top = CDbl(DataRow("TOP"))
            If DataTable.Columns.Contains("BOTTOM") AndAlso IsDBNull(DataRow("BOTTOM")) = False Then ret.bottom = CDbl(DataRow("BOTTOM"))
            If DataTable.Columns.Contains("DIAMETER") AndAlso IsDBNull(DataRow("DIAMETER")) = False Then ret.diameter = CDbl(DataRow("DIAMETER")) : ret.diameterSpecified = True
            If DataTable.Columns.Contains("UNIT") AndAlso IsDBNull(DataRow("UNIT")) = False Then ret.unit = Trim(DataRow("UNIT"))
            If DataTable.Columns.Contains("DIAMETERMM") AndAlso IsDBNull(DataRow("DIAMETERMM")) = False Then ret.diametermm = CLng(DataRow("DIAMETERMM")) : ret.diametermmSpecified = True
            If DataTable.Columns.Contains("MATERIAL") AndAlso IsDBNull(DataRow("MATERIAL")) = False Then ret.material = Trim(DataRow("MATERIAL"))
            If DataTable.Columns.Contains("STRENGTH") AndAlso IsDBNull(DataRow("STRENGTH")) = False Then ret.strength = CLng(DataRow("STRENGTH")) : ret.strengthSpecified = True
            If DataTable.Columns.Contains("SLOTOPENIN") AndAlso IsDBNull(DataRow("SLOTOPENIN")) = False Then ret.slotopenin = CDbl(DataRow("SLOTOPENIN")) : ret.slotopeninSpecified = True
            ' Date columns are assigned straight from the row object with no explicit conversion,
            ' relying on Visual Basic's implicit conversion to the target type.
            If DataTable.Columns.Contains("STARTDATE") AndAlso IsDBNull(DataRow("STARTDATE")) = False Then ret.startdate = DataRow("STARTDATE") : ret.startdateSpecified = True
            If DataTable.Columns.Contains("ENDDATE") AndAlso IsDBNull(DataRow("ENDDATE")) = False Then ret.enddate = DataRow("ENDDATE") : ret.enddateSpecified = True
            If DataTable.Columns.Contains("WALLTHICKN") AndAlso IsDBNull(DataRow("WALLTHICKN")) = False Then ret.wallthickn = CLng(DataRow("WALLTHICKN")) : ret.wallthicknSpecified = True
            If DataTable.Columns.Contains("FITTING") AndAlso IsDBNull(DataRow("FITTING")) = False Then ret.fitting = Trim(DataRow("FITTING"))
            If DataTable.Columns.Contains("TOPBOTQUALI") AndAlso IsDBNull(DataRow("TOPBOTQUALI")) = False Then ret.topbotquali = Trim(DataRow("TOPBOTQUALI"))
            If DataTable.Columns.Contains("INSERTDATE") AndAlso IsDBNull(DataRow("INSERTDATE")) = False Then ret.insertdate = DataRow("INSERTDATE") : ret.insertdateSpecified = True
            If DataTable.Columns.Contains("UPDATEDATE") AndAlso IsDBNull(DataRow("UPDATEDATE")) = False Then ret.updatedate = DataRow("UPDATEDATE") : ret.updatedateSpecified = True
            If DataTable.Columns.Contains("INSERTUSER") AndAlso IsDBNull(DataRow("INSERTUSER")) = False Then ret.insertuser = Trim(DataRow("INSERTUSER"))
            If DataTable.Columns.Contains("UPDATEUSER") AndAlso IsDBNull(DataRow("UPDATEUSER")) = False Then ret.updateuser = Trim(DataRow("UPDATEUSER"))

            Return ret

        Catch ex As Exception
            ' Any conversion error, such as a column value that CLng or CDbl cannot convert,
            ' discards the partly built object, so callers must check for Nothing.
            Return Nothing
        End Try

    End Function

    Public Sub UpdateRow(JObj As PCJupiterXLProd.screen)

        Try


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Returns a predicate for List.Find and similar methods that matches a screen whose GUID
    ''' equals the given one. Guid.Empty would match every screen whose GUID was never set.
    ''' </summary>
    Public Shared Function FindByGuid(ByVal Guid As System.Guid) As Predicate(Of Screen)

        Return Function(Screen) Screen.GUID = Guid

    End Function

    ''' <summary>
    ''' Matches on SCREENNO. The Integer argument is widened to Int64 for the comparison, so screen
    ''' number 3 matches a stored SCREENNO of 3.
    ''' </summary>
    Public Shared Function FindByScreenNo(ByVal ScreenNo As Integer) As Predicate(Of Screen)

        Return Function(Screen) ScreenNo = Screen.SCREENNO

    End Function

    ''' <summary>
    ''' Matches a screen when both TOP and BOTTOM lie strictly within 0.02 of the given values. For
    ''' example, Top 10 and Bottom 12 match a screen with TOP 10.01 and BOTTOM 11.99, but not one
    ''' with BOTTOM 11.95. The Single arguments are widened to Double before subtracting.
    ''' </summary>
    Public Shared Function FindByTopBottom(ByVal Top As Single, ByVal Bottom As Single) As Predicate(Of Screen)

        Return Function(Screen) (Math.Abs(Top - Screen.TOP) < 0.02 AndAlso Math.Abs(Bottom - Screen.BOTTOM) < 0.02)

    End Function

End Class
