' Wraps one soil-sample row of a Jupiter dataset table in a typed object that mirrors each column
' as a field and a property. An instance is either bound to an existing DataRow, whose values and
' child analysis and remark rows Load reads in, or built on a fresh row from the borehole's
' dataset, stamped with the borehole and sample GUIDs, written back by UpdateRow and added to the
' table. Edits made through the properties reach the row only when UpdateRow runs, and JupiterObj
' reads the row, not the properties, to build a PCJupiterXLProd.grwsoilsample. Shared functions
' return predicates for searching lists of samples by GUID, report number, laboratory, top depth
' and analysis count.
Option Compare Text

Imports Utilities
Imports DBUtilities


''' <summary>
''' Holds the sample's values in memory between the inherited DataRow and the PCJupiterXLProd type.
''' The Borehole reference and the two child lists link it to its parent and to its analyses and
''' remarks.
''' </summary>
Public Class GRWSoilSample
    Inherits JupiterObject
    ''' <summary>
    ''' The backing fields are public as well as their properties, so code may set either one and
    ''' reach the same storage. Neither touches DataRow until UpdateRow copies the values over.
    ''' </summary>
    Public _GUID_BOREHOLE As Guid
    Public _BOREHOLEID As Long
    Public _BOREHOLENO As String
    Public _GUID_INTAKE As Guid
    Public _INTAKEID As Long
    Public _INTAKENO As Long
    Public _GUID As Guid
    Public _SAMPLEID As Long
    Public _PROJECT As String
    ''' <summary>
    ''' SAMPLETOP is the depth that every depth-based Find predicate below compares against, with a
    ''' tolerance of 0.015.
    ''' </summary>
    Public _SAMPLETOP As Double
    Public _SAMPLEBOTTOM As Double
    ''' <summary>
    ''' Load and UpdateRow pass #1/1/1900# as the default argument for every date column, -999 for
    ''' every numeric column, an empty string for text and Guid.Empty for GUIDs. Code that compares
    ''' these values should expect those defaults.
    ''' </summary>
    Public _SAMPLEDATE As Date
    Public _SAMPLELOCALITY As String
    Public _GUID_PROJECTPHASE As Guid
    Public _PROJECTPHASE As Long
    Public _CLIENT As Long
    Public _CLIENTNAME As String
    Public _LABORATORY As Long
    Public _LABORATORYRECEIVEDDATE As Date
    Public _SAMPLEDBY As String
    Public _SAMPLINGFIRM As Long
    Public _REFERENCENO As String
    Public _REPORTDATE As Date
    Public _SAMPLINGEQUIPMENT As Long
    Public _SAMPLINGMETHOD As Long
    Public _ODEUR As Long
    Public _DISCOLOURATION As String
    Public _REMARK As String
    Public _RESAMPLESTATUS As Long
    Public _PREVIOUSSAMPLE As Long
    Public _QUALITYCONTROL As Long
    Public _SAMPLESTATUS As Long
    Public _SAMPLEQUALITYMARK As Long
    Public _SAMPLESTATUSUSER As String
    Public _SAMPLESTATUSDATE As Date
    Public _DATAOWNER As String
    Public _INSERTDATE As Date
    Public _UPDATEDATE As Date
    Public _INSERTUSER As String
    Public _UPDATEUSER As String

    ''' <summary>
    ''' Each property only reads or writes its matching underscore field, with no validation. A
    ''' value such as a SAMPLEBOTTOM smaller than SAMPLETOP is kept exactly as given.
    ''' </summary>
    Property GUID_BOREHOLE As Guid
        Get
            Return _GUID_BOREHOLE
        End Get
        Set(value As Guid)
            _GUID_BOREHOLE = value
        End Set
    End Property
    Property BOREHOLEID As Long
        Get
            Return _BOREHOLEID
        End Get
        Set(value As Long)
            _BOREHOLEID = value
        End Set
    End Property
    Property BOREHOLENO As String
        Get
            Return _BOREHOLENO
        End Get
        Set(value As String)
            _BOREHOLENO = value
        End Set
    End Property
    Property GUID_INTAKE As Guid
        Get
            Return _GUID_INTAKE
        End Get
        Set(value As Guid)
            _GUID_INTAKE = value
        End Set
    End Property
    Property INTAKEID As Long
        Get
            Return _INTAKEID
        End Get
        Set(value As Long)
            _INTAKEID = value
        End Set
    End Property
    Property INTAKENO As Long
        Get
            Return _INTAKENO
        End Get
        Set(value As Long)
            _INTAKENO = value
        End Set
    End Property


    Property GUID As Guid
        Get
            Return _GUID
        End Get
        Set(value As Guid)
            _GUID = value
        End Set
    End Property
    Property SAMPLEID As Long
        Get
            Return _SAMPLEID
        End Get
        Set(value As Long)
            _SAMPLEID = value
        End Set
    End Property
    Property PROJECT As String
        Get
            Return _PROJECT
        End Get
        Set(value As String)
            _PROJECT = value
        End Set
    End Property
    Property SAMPLETOP As Double
        Get
            Return _SAMPLETOP
        End Get
        Set(value As Double)
            _SAMPLETOP = value
        End Set
    End Property
    Property SAMPLEBOTTOM As Double
        Get
            Return _SAMPLEBOTTOM
        End Get
        Set(value As Double)
            _SAMPLEBOTTOM = value
        End Set
    End Property
    Property SAMPLEDATE As Date
        Get
            Return _SAMPLEDATE
        End Get
        Set(value As Date)
            _SAMPLEDATE = value
        End Set
    End Property
    Property SAMPLELOCALITY As String
        Get
            Return _SAMPLELOCALITY
        End Get
        Set(value As String)
            _SAMPLELOCALITY = value
        End Set
    End Property
    Property GUID_PROJECTPHASE As Guid
        Get
            Return _GUID_PROJECTPHASE
        End Get
        Set(value As Guid)
            _GUID_PROJECTPHASE = value
        End Set
    End Property
    Property PROJECTPHASE As Long
        Get
            Return _PROJECTPHASE
        End Get
        Set(value As Long)
            _PROJECTPHASE = value
        End Set
    End Property
    Property CLIENT As Long
        Get
            Return _CLIENT
        End Get
        Set(value As Long)
            _CLIENT = value
        End Set
    End Property
    Property CLIENTNAME As String
        Get
            Return _CLIENTNAME
        End Get
        Set(value As String)
            _CLIENTNAME = value
        End Set
    End Property
    Property LABORATORY As Long
        Get
            Return _LABORATORY
        End Get
        Set(value As Long)
            _LABORATORY = value
        End Set
    End Property
    Property LABORATORYRECEIVEDDATE As Date
        Get
            Return _LABORATORYRECEIVEDDATE
        End Get
        Set(value As Date)
            _LABORATORYRECEIVEDDATE = value
        End Set
    End Property
    Property SAMPLEDBY As String
        Get
            Return _SAMPLEDBY
        End Get
        Set(value As String)
            _SAMPLEDBY = value
        End Set
    End Property
    Property SAMPLINGFIRM As Long
        Get
            Return _SAMPLINGFIRM
        End Get
        Set(value As Long)
            _SAMPLINGFIRM = value
        End Set
    End Property
    Property REFERENCENO As String
        Get
            Return _REFERENCENO
        End Get
        Set(value As String)
            _REFERENCENO = value
        End Set
    End Property
    Property REPORTDATE As Date
        Get
            Return _REPORTDATE
        End Get
        Set(value As Date)
            _REPORTDATE = value
        End Set
    End Property
    Property SAMPLINGEQUIPMENT As Long
        Get
            Return _SAMPLINGEQUIPMENT
        End Get
        Set(value As Long)
            _SAMPLINGEQUIPMENT = value
        End Set
    End Property
    Property SAMPLINGMETHOD As Long
        Get
            Return _SAMPLINGMETHOD
        End Get
        Set(value As Long)
            _SAMPLINGMETHOD = value
        End Set
    End Property
    Property ODEUR As Long
        Get
            Return _ODEUR
        End Get
        Set(value As Long)
            _ODEUR = value
        End Set
    End Property
    Property DISCOLOURATION As String
        Get
            Return _DISCOLOURATION
        End Get
        Set(value As String)
            _DISCOLOURATION = value
        End Set
    End Property
    Property REMARK As String
        Get
            Return _REMARK
        End Get
        Set(value As String)
            _REMARK = value
        End Set
    End Property
    Property RESAMPLESTATUS As Long
        Get
            Return _RESAMPLESTATUS
        End Get
        Set(value As Long)
            _RESAMPLESTATUS = value
        End Set
    End Property
    Property PREVIOUSSAMPLE As Long
        Get
            Return _PREVIOUSSAMPLE
        End Get
        Set(value As Long)
            _PREVIOUSSAMPLE = value
        End Set
    End Property
    Property QUALITYCONTROL As Long
        Get
            Return _QUALITYCONTROL
        End Get
        Set(value As Long)
            _QUALITYCONTROL = value
        End Set
    End Property
    Property SAMPLESTATUS As Long
        Get
            Return _SAMPLESTATUS
        End Get
        Set(value As Long)
            _SAMPLESTATUS = value
        End Set
    End Property
    Property SAMPLEQUALITYMARK As Long
        Get
            Return _SAMPLEQUALITYMARK
        End Get
        Set(value As Long)
            _SAMPLEQUALITYMARK = value
        End Set
    End Property
    Property SAMPLESTATUSUSER As String
        Get
            Return _SAMPLESTATUSUSER
        End Get
        Set(value As String)
            _SAMPLESTATUSUSER = value
        End Set
    End Property
    Property SAMPLESTATUSDATE As Date
        Get
            Return _SAMPLESTATUSDATE
        End Get
        Set(value As Date)
            _SAMPLESTATUSDATE = value
        End Set
    End Property
    Property DATAOWNER As String
        Get
            Return _DATAOWNER
        End Get
        Set(value As String)
            _DATAOWNER = value
        End Set
    End Property
    Property INSERTDATE As Date
        Get
            Return _INSERTDATE
        End Get
        Set(value As Date)
            _INSERTDATE = value
        End Set
    End Property
    Property UPDATEDATE As Date
        Get
            Return _UPDATEDATE
        End Get
        Set(value As Date)
            _UPDATEDATE = value
        End Set
    End Property
    Property INSERTUSER As String
        Get
            Return _INSERTUSER
        End Get
        Set(value As String)
            _INSERTUSER = value
        End Set
    End Property
    Property UPDATEUSER As String
        Get
            Return _UPDATEUSER
        End Get
        Set(value As String)
            _UPDATEUSER = value
        End Set
    End Property

    ''' <summary>
    ''' Set once, in Load, to the GUID read from the row. Later assignments to GUID leave it
    ''' unchanged, so the GUID as loaded stays available next to the current one.
    ''' </summary>
    Public GUIDORG As Guid

    ''' <summary>
    ''' Parent borehole, assigned by both data constructors. The new-row constructor also uses its
    ''' JupiterDataSet and its GUID. The parameterless constructor leaves it Nothing.
    ''' </summary>
    Public Borehole As Borehole
    ''' <summary>
    ''' Both child lists start empty and are only appended to, in Load, with one entry per child row
    ''' of the named relation. Nothing in this class clears or re-reads them.
    ''' </summary>
    Public GRWSoilAnalyses As New List(Of GRWSoilAnalysis)
    Public GRWSoilSampleRemarks As New List(Of GRWSoilSampleRemark)

    ''' <summary>
    ''' Leaves Borehole, DataRow and every value unset. UpdateRow and JupiterObj both index DataRow,
    ''' so DataRow must be assigned before either is called on an instance made this way.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Binds to an existing row and fills the object from it. Borehole and DataRow are assigned
    ''' before Load, so they are already set when Load passes Me to each child constructor.
    ''' Exceptions are shown in a message box and swallowed, so the caller still gets an object,
    ''' possibly only partly filled.
    ''' </summary>
    Public Sub New(Borehole As Borehole, DataRow As DataRow)

        Try
            Me.Borehole = Borehole
            Me.DataRow = DataRow

            Load(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    Public Sub New(Borehole As Borehole, JupiterGuid As Guid)
        Try
            ' hopefully create a new row

            Me.Borehole = Borehole
            ' LoadEmpty is called with the table name before GrwSoilSampleDataTab is used for
            ' NewRow on the next line.
            Borehole.JupiterDataSet.LoadEmpty("GrwSoilSample")
            ' NewRow yields a detached row with the table's columns. It joins the table only at
            ' Rows.Add further down, after its values are written.
            DataRow = Borehole.JupiterDataSet.GrwSoilSampleDataTab.NewRow

            ' Load runs on the fresh row, so the properties take whatever the new row holds.
            ' GUIDORG is captured inside Load before GUID is replaced below, so it keeps the new
            ' row's GUID value, not JupiterGuid.
            Load(DataRow)

            ' Only the two keys come from the arguments. Every other property keeps what Load read
            ' from the new row.
            Me.GUID_BOREHOLE = Borehole.GUID
            Me.GUID = JupiterGuid
            ' UpdateRow must run before Rows.Add, so the row already carries the borehole and
            ' sample GUIDs and every other value when it enters the table. Reversing the two steps
            ' would add the row first with the values NewRow gave it.
            Me.UpdateRow()

            ' The same DataRow instance is kept by this object after the add, so later UpdateRow
            ' calls write straight into the table's row.
            Borehole.JupiterDataSet.GrwSoilSampleDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Copies each column into its property, then builds the child objects. Every read names its
    ''' column directly, so a table lacking any one of them throws. The Catch then shows the message
    ''' and stops, leaving later properties and both child lists unfilled.
    ''' </summary>
    Private Sub Load(DataRow As DataRow)
        Dim Data As String = ""

        Try
            Me.GUID_BOREHOLE = Strings.ngz(DataRow("GUID_BOREHOLE"), Guid.Empty)
            Me.BOREHOLEID = Strings.nz(DataRow("BOREHOLEID"), -999)
            Me.BOREHOLENO = Strings.nz(DataRow("BOREHOLENO"), "")
            Me.GUID_INTAKE = Strings.ngz(DataRow("GUID_INTAKE"), Guid.Empty)
            Me.INTAKEID = Strings.nz(DataRow("INTAKEID"), -999)
            Me.INTAKENO = Strings.nz(DataRow("INTAKENO"), -999)

            Me.GUID = Strings.ngz(DataRow("GUID"), Guid.Empty)

            ' Taken right after GUID is read, so it equals the loaded value. It is not updated
            ' anywhere else in this class.
            Me.GUIDORG = GUID

            Me.SAMPLEID = Strings.nz(DataRow("SAMPLEID"), -999)
            Me.PROJECT = Strings.nz(DataRow("PROJECT"), "")
            ' SAMPLETOP and SAMPLEBOTTOM are Double, yet they get the same -999 default as the
            ' Long columns.
            Me.SAMPLETOP = Strings.nz(DataRow("SAMPLETOP"), -999)
            Me.SAMPLEBOTTOM = Strings.nz(DataRow("SAMPLEBOTTOM"), -999)
            Me.SAMPLEDATE = Strings.nz(DataRow("SAMPLEDATE"), #1/1/1900#)
            Me.SAMPLELOCALITY = Strings.nz(DataRow("SAMPLELOCALITY"), "")
            Me.GUID_PROJECTPHASE = Strings.ngz(DataRow("GUID_PROJECTPHASE"), Guid.Empty)
            Me.PROJECTPHASE = Strings.nz(DataRow("PROJECTPHASE"), -999)
            Me.CLIENT = Strings.nz(DataRow("CLIENT"), -999)
            Me.CLIENTNAME = Strings.nz(DataRow("CLIENTNAME"), "")


            Me.LABORATORY = Strings.nz(DataRow("LABORATORY"), -999)
            Me.LABORATORYRECEIVEDDATE = Strings.nz(DataRow("LABORATORYRECEIVEDDATE"), #1/1/1900#)
            Me.SAMPLEDBY = Strings.nz(DataRow("SAMPLEDBY"), "")
            Me.SAMPLINGFIRM = Strings.nz(DataRow("SAMPLINGFIRM"), -999)
            Me.REFERENCENO = Strings.nz(DataRow("REFERENCENO"), "")
            Me.REPORTDATE = Strings.nz(DataRow("REPORTDATE"), #1/1/1900#)
            Me.SAMPLINGEQUIPMENT = Strings.nz(DataRow("SAMPLINGEQUIPMENT"), -999)
            Me.SAMPLINGMETHOD = Strings.nz(DataRow("SAMPLINGMETHOD"), -999)
            Me.ODEUR = Strings.nz(DataRow("ODEUR"), -999)
            Me.DISCOLOURATION = Strings.nz(DataRow("DISCOLOURATION"), "")
            Me.REMARK = Strings.nz(DataRow("REMARK"), "")

            Me.RESAMPLESTATUS = Strings.nz(DataRow("RESAMPLESTATUS"), -999)
            Me.PREVIOUSSAMPLE = Strings.nz(DataRow("PREVIOUSSAMPLE"), -999)
            Me.QUALITYCONTROL = Strings.nz(DataRow("QUALITYCONTROL"), -999)

            Me.SAMPLESTATUS = Strings.nz(DataRow("SAMPLESTATUS"), -999)
            Me.SAMPLEQUALITYMARK = Strings.nz(DataRow("SAMPLEQUALITYMARK"), -999)
            Me.SAMPLESTATUSUSER = Strings.nz(DataRow("SAMPLESTATUSUSER"), "")
            Me.SAMPLESTATUSDATE = Strings.nz(DataRow("SAMPLESTATUSDATE"), #1/1/1900#)
            Me.DATAOWNER = Strings.nz(DataRow("DATAOWNER"), "")
            Me.INSERTDATE = Strings.nz(DataRow("INSERTDATE"), #1/1/1900#)
            Me.UPDATEDATE = Strings.nz(DataRow("UPDATEDATE"), #1/1/1900#)

            Me.INSERTUSER = Strings.nz(DataRow("INSERTUSER"), "")
            Me.UPDATEUSER = Strings.nz(DataRow("UPDATEUSER"), "")

            ' GetChildRows follows the DataRelation named GRWSoilAnalyses, which the dataset must
            ' define; otherwise the call throws and Load ends in the Catch. Each child is given Me
            ' as its parent sample.
            For Each ChildRow In DataRow.GetChildRows("GRWSoilAnalyses")
                GRWSoilAnalyses.Add(New GRWSoilAnalysis(Me, ChildRow))
            Next

            ' Runs after the analysis loop, so a failure there leaves this list empty too. Each
            ' remark row becomes a GRWSoilSampleRemark with Me as parent.
            For Each ChildRow In DataRow.GetChildRows("GRWSoilSampleRemarks")
                GRWSoilSampleRemarks.Add(New GRWSoilSampleRemark(Me, ChildRow))
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Writes every property back to DataRow, column by column, passing each column the same
    ''' default argument that Load uses. The two methods must therefore be changed together when a
    ''' column is added or its default changes. GUIDORG, Borehole and the child lists are not
    ''' written. An exception partway through leaves the earlier columns updated and the rest
    ''' unchanged.
    ''' </summary>
    Public Sub UpdateRow()
        Dim Data As String = ""

        Try
            DataRow("GUID_BOREHOLE") = Strings.nulv(GUID_BOREHOLE, Guid.Empty)
            DataRow("BOREHOLEID") = Strings.nulv(BOREHOLEID, -999)
            DataRow("BOREHOLENO") = Strings.nulv(BOREHOLENO, "")
            DataRow("GUID_INTAKE") = Strings.nulv(GUID_INTAKE, Guid.Empty)
            DataRow("INTAKEID") = Strings.nulv(INTAKEID, -999)
            DataRow("INTAKENO") = Strings.nulv(INTAKENO, -999)
            DataRow("GUID") = Strings.nulv(GUID, Guid.Empty)
            DataRow("SAMPLEID") = Strings.nulv(SAMPLEID, -999)
            DataRow("PROJECT") = Strings.nulv(PROJECT, "")
            DataRow("SAMPLETOP") = Strings.nulv(SAMPLETOP, -999)
            DataRow("SAMPLEBOTTOM") = Strings.nulv(SAMPLEBOTTOM, -999)
            DataRow("SAMPLEDATE") = Strings.nulv(SAMPLEDATE, #1/1/1900#)
            DataRow("SAMPLELOCALITY") = Strings.nulv(SAMPLELOCALITY, "")
            DataRow("GUID_PROJECTPHASE") = Strings.nulv(GUID_PROJECTPHASE, Guid.Empty)
            DataRow("PROJECTPHASE") = Strings.nulv(PROJECTPHASE, -999)
            DataRow("CLIENT") = Strings.nulv(CLIENT, -999)
            DataRow("CLIENTNAME") = Strings.nulv(CLIENTNAME, "")

            DataRow("LABORATORY") = Strings.nulv(LABORATORY, -999)
            DataRow("LABORATORYRECEIVEDDATE") = Strings.nulv(LABORATORYRECEIVEDDATE, #1/1/1900#)
            DataRow("SAMPLEDBY") = Strings.nulv(SAMPLEDBY, "")
            DataRow("SAMPLINGFIRM") = Strings.nulv(SAMPLINGFIRM, -999)
            DataRow("REFERENCENO") = Strings.nulv(REFERENCENO, "")
            DataRow("REPORTDATE") = Strings.nulv(REPORTDATE, #1/1/1900#)
            DataRow("SAMPLINGEQUIPMENT") = Strings.nulv(SAMPLINGEQUIPMENT, -999)
            DataRow("SAMPLINGMETHOD") = Strings.nulv(SAMPLINGMETHOD, -999)
            DataRow("ODEUR") = Strings.nulv(ODEUR, -999)
            DataRow("DISCOLOURATION") = Strings.nulv(DISCOLOURATION, "")
            DataRow("REMARK") = Strings.nulv(REMARK, "")

            DataRow("RESAMPLESTATUS") = Strings.nulv(RESAMPLESTATUS, -999)
            DataRow("PREVIOUSSAMPLE") = Strings.nulv(PREVIOUSSAMPLE, -999)
            DataRow("QUALITYCONTROL") = Strings.nulv(QUALITYCONTROL, -999)

            DataRow("SAMPLESTATUS") = Strings.nulv(SAMPLESTATUS, -999)
            DataRow("SAMPLEQUALITYMARK") = Strings.nulv(SAMPLEQUALITYMARK, -999)
            DataRow("SAMPLESTATUSUSER") = Strings.nulv(SAMPLESTATUSUSER, "")
            DataRow("SAMPLESTATUSDATE") = Strings.nulv(SAMPLESTATUSDATE, #1/1/1900#)
            DataRow("DATAOWNER") = Strings.nulv(DATAOWNER, "")
            DataRow("INSERTDATE") = Strings.nulv(INSERTDATE, #1/1/1900#)
            DataRow("UPDATEDATE") = Strings.nulv(UPDATEDATE, #1/1/1900#)
            DataRow("INSERTUSER") = Strings.nulv(INSERTUSER, "")
            DataRow("UPDATEUSER") = Strings.nulv(UPDATEUSER, "")

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the PCJupiterXLProd object from DataRow itself, not from the properties, so property
    ''' changes show up only after UpdateRow has run. Each column is copied only if the table has it
    ''' and its value is not DBNull. Absent or null columns leave the matching member at its initial
    ''' value.
    ''' </summary>
    Function JupiterObj() As PCJupiterXLProd.grwsoilsample
        ' This read of DataRow happens before the Try, so a DataRow of Nothing raises to the
        ' caller instead of returning Nothing.
        Dim Tab As DataTable = DataRow.Table
        Dim Obj As New PCJupiterXLProd.grwsoilsample

        Try


            If Tab.Columns.Contains("GUID_BOREHOLE") Then
                If Not IsDBNull(DataRow("GUID_BOREHOLE")) Then
                    ' GUID columns are passed as text through ToString, since the target members
                    ' take strings.
                    Obj.guidBorehole = DataRow("GUID_BOREHOLE").ToString
                End If
            End If
            If Tab.Columns.Contains("BOREHOLEID") Then
                If Not IsDBNull(DataRow("BOREHOLEID")) Then
                    Obj.boreholeid = CLng(DataRow("BOREHOLEID"))
                    ' Each value-type member is paired with a Specified flag set to True alongside
                    ' it. The flag tells the generated type that the value was supplied, so these
                    ' two lines belong together.
                    Obj.boreholeidSpecified = True
                End If
            End If
            If Tab.Columns.Contains("BOREHOLENO") Then
                If Not IsDBNull(DataRow("BOREHOLENO")) Then
                    ' Text columns are trimmed with Trim, which removes leading and trailing
                    ' spaces before sending.
                    Obj.boreholeno = Trim(DataRow("BOREHOLENO"))
                End If
            End If
            If Tab.Columns.Contains("GUID_INTAKE") Then
                If Not IsDBNull(DataRow("GUID_INTAKE")) Then
                    Obj.guidIntake = DataRow("GUID_INTAKE").ToString
                End If
            End If
            If Tab.Columns.Contains("INTAKEID") Then
                If Not IsDBNull(DataRow("INTAKEID")) Then
                    Obj.intakeid = CLng(DataRow("INTAKEID"))
                    Obj.intakeidSpecified = True
                End If
            End If
            If Tab.Columns.Contains("INTAKENO") Then
                If Not IsDBNull(DataRow("INTAKENO")) Then
                    Obj.intakeno = CLng(DataRow("INTAKENO"))
                    Obj.intakenoSpecified = True
                End If
            End If


            If Tab.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID")) Then
                    Obj.guid = DataRow("GUID").ToString
                End If
            End If
            If Tab.Columns.Contains("SAMPLEID") Then
                If Not IsDBNull(DataRow("SAMPLEID")) Then
                    Obj.sampleid = CLng(DataRow("SAMPLEID"))
                    Obj.sampleidSpecified = True
                End If
            End If
            If Tab.Columns.Contains("PROJECT") Then
                If Not IsDBNull(DataRow("PROJECT")) Then
                    Obj.project = Trim(DataRow("PROJECT"))
                End If
            End If
            If Tab.Columns.Contains("SAMPLETOP") Then
                If Not IsDBNull(DataRow("SAMPLETOP")) Then
                    Obj.sampletop = CDbl(DataRow("SAMPLETOP"))
                    Obj.sampletopSpecified = True
                End If
            End If
            If Tab.Columns.Contains("SAMPLEBOTTOM") Then
                If Not IsDBNull(DataRow("SAMPLEBOTTOM")) Then
                    Obj.samplebottom = CDbl(DataRow("SAMPLEBOTTOM"))
                    Obj.samplebottomSpecified = True
                End If
            End If
            If Tab.Columns.Contains("SAMPLEDATE") Then
                If Not IsDBNull(DataRow("SAMPLEDATE")) Then
                    ' Only the value is assigned for this date; no Specified flag is set with it,
                    ' unlike the other dates in this method.
                    Obj.sampledate = DataRow("SAMPLEDATE")
                End If
            End If
            If Tab.Columns.Contains("SAMPLELOCALITY") Then
                If Not IsDBNull(DataRow("SAMPLELOCALITY")) Then
                    Obj.samplelocality = Trim(DataRow("SAMPLELOCALITY"))
                End If
            End If
            If Tab.Columns.Contains("GUID_PROJECTPHASE") Then
                If Not IsDBNull(DataRow("GUID_PROJECTPHASE")) Then
                    Obj.guidProjectphase = DataRow("GUID_PROJECTPHASE").ToString
                End If
            End If
            If Tab.Columns.Contains("PROJECTPHASE") Then
                If Not IsDBNull(DataRow("PROJECTPHASE")) Then
                    Obj.projectphase = CLng(DataRow("PROJECTPHASE"))
                    Obj.projectphaseSpecified = True
                End If
            End If
            If Tab.Columns.Contains("CLIENT") Then
                If Not IsDBNull(DataRow("CLIENT")) Then
                    Obj.client = CLng(DataRow("CLIENT"))
                    Obj.clientSpecified = True
                End If
            End If
            If Tab.Columns.Contains("CLIENTNAME") Then
                If Not IsDBNull(DataRow("CLIENTNAME")) Then
                    Obj.clientname = Trim(DataRow("CLIENTNAME"))
                End If
            End If

            If Tab.Columns.Contains("LABORATORY") Then
                If Not IsDBNull(DataRow("LABORATORY")) Then
                    Obj.laboratory = CLng(DataRow("LABORATORY"))
                    Obj.laboratorySpecified = True
                End If
            End If
            If Tab.Columns.Contains("LABORATORYRECEIVEDDATE") Then
                If Not IsDBNull(DataRow("LABORATORYRECEIVEDDATE")) Then
                    Obj.laboratoryreceiveddate = DataRow("LABORATORYRECEIVEDDATE")
                    Obj.laboratoryreceiveddateSpecified = True
                End If
            End If
            If Tab.Columns.Contains("SAMPLEDBY") Then
                If Not IsDBNull(DataRow("SAMPLEDBY")) Then
                    Obj.sampledby = Trim(DataRow("SAMPLEDBY"))
                End If
            End If
            If Tab.Columns.Contains("SAMPLINGFIRM") Then
                If Not IsDBNull(DataRow("SAMPLINGFIRM")) Then
                    Obj.samplingfirm = CLng(DataRow("SAMPLINGFIRM"))
                    Obj.samplingfirmSpecified = True
                End If
            End If
            If Tab.Columns.Contains("REFERENCENO") Then
                If Not IsDBNull(DataRow("REFERENCENO")) Then
                    Obj.referenceno = Trim(DataRow("REFERENCENO"))
                End If
            End If
            If Tab.Columns.Contains("REPORTDATE") Then
                If Not IsDBNull(DataRow("REPORTDATE")) Then
                    Obj.reportdate = DataRow("REPORTDATE")
                    Obj.reportdateSpecified = True
                End If
            End If
            If Tab.Columns.Contains("SAMPLINGEQUIPMENT") Then
                If Not IsDBNull(DataRow("SAMPLINGEQUIPMENT")) Then
                    Obj.samplingequipment = CLng(DataRow("SAMPLINGEQUIPMENT"))
                    Obj.samplingequipmentSpecified = True
                End If
            End If
            If Tab.Columns.Contains("SAMPLINGMETHOD") Then
                If Not IsDBNull(DataRow("SAMPLINGMETHOD")) Then
                    Obj.samplingmethod = CLng(DataRow("SAMPLINGMETHOD"))
                    Obj.samplingmethodSpecified = True
                End If
            End If
            If Tab.Columns.Contains("ODEUR") Then
                If Not IsDBNull(DataRow("ODEUR")) Then
                    Obj.odeur = CLng(DataRow("ODEUR"))
                    Obj.odeurSpecified = True
                End If
            End If
            If Tab.Columns.Contains("DISCOLOURATION") Then
                If Not IsDBNull(DataRow("DISCOLOURATION")) Then
                    Obj.discolouration = Trim(DataRow("DISCOLOURATION"))
                End If
            End If
            If Tab.Columns.Contains("REMARK") Then
                If Not IsDBNull(DataRow("REMARK")) Then
                    ' REMARK is copied as is, without Trim, so its leading and trailing spaces are
                    ' kept.
                    Obj.remark = DataRow("REMARK")
                End If
            End If

            If Tab.Columns.Contains("RESAMPLESTATUS") Then
                If Not IsDBNull(DataRow("RESAMPLESTATUS")) Then
                    Obj.resamplestatus = CLng(DataRow("RESAMPLESTATUS"))
                    Obj.resamplestatusSpecified = True
                End If
            End If
            If Tab.Columns.Contains("PREVIOUSSAMPLE") Then
                If Not IsDBNull(DataRow("PREVIOUSSAMPLE")) Then
                    Obj.previoussample = CLng(DataRow("PREVIOUSSAMPLE"))
                    Obj.previoussampleSpecified = True
                End If
            End If
            If Tab.Columns.Contains("QUALITYCONTROL") Then
                If Not IsDBNull(DataRow("QUALITYCONTROL")) Then
                    Obj.qualitycontrol = CLng(DataRow("QUALITYCONTROL"))
                    Obj.qualitycontrolSpecified = True
                End If
            End If

            If Tab.Columns.Contains("SAMPLESTATUS") Then
                If Not IsDBNull(DataRow("SAMPLESTATUS")) Then
                    Obj.samplestatus = CLng(DataRow("SAMPLESTATUS"))
                    Obj.samplestatusSpecified = True
                End If
            End If
            If Tab.Columns.Contains("SAMPLEQUALITYMARK") Then
                If Not IsDBNull(DataRow("SAMPLEQUALITYMARK")) Then
                    Obj.samplequalitymark = CLng(DataRow("SAMPLEQUALITYMARK"))
                    Obj.samplequalitymarkSpecified = True
                End If
            End If
            If Tab.Columns.Contains("SAMPLESTATUSUSER") Then
                If Not IsDBNull(DataRow("SAMPLESTATUSUSER")) Then
                    Obj.samplestatususer = Trim(DataRow("SAMPLESTATUSUSER"))
                End If
            End If
            If Tab.Columns.Contains("SAMPLESTATUSDATE") Then
                If Not IsDBNull(DataRow("SAMPLESTATUSDATE")) Then
                    Obj.samplestatusdate = DataRow("SAMPLESTATUSDATE")
                    Obj.samplestatusdateSpecified = True
                End If
            End If
            If Tab.Columns.Contains("DATAOWNER") Then
                If Not IsDBNull(DataRow("DATAOWNER")) Then
                    Obj.dataowner = Trim(DataRow("DATAOWNER"))
                End If
            End If
            If Tab.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE")) Then
                    Obj.insertdate = DataRow("INSERTDATE")
                    Obj.insertdateSpecified = True
                End If
            End If
            If Tab.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE")) Then
                    Obj.updatedate = DataRow("UPDATEDATE")
                    Obj.updatedateSpecified = True
                End If
            End If
            If Tab.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER")) Then
                    Obj.insertuser = Trim(DataRow("INSERTUSER"))
                End If
            End If
            If Tab.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER")) Then
                    Obj.updateuser = Trim(DataRow("UPDATEUSER"))
                End If
            End If


            Return Obj

        Catch ex As Exception
            ' Any failure, such as CLng on text that is not numeric, returns Nothing with no
            ' message box, unlike the other methods here. Callers must check the result for
            ' Nothing.
            Return Nothing
        End Try
    End Function

    Public Sub UpdateRow(JObj As PCJupiterXLProd.grwsoilsample)
        Try
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Derives the report number from REFERENCENO, passed to Strings.nz with SAMPLEID as the second
    ''' argument. Everything up to and including the first colon is dropped and the rest is trimmed.
    ''' For "LAB:  4711 ", Pos is 4 and Mid from 5 gives "  4711 ", which trims to "4711". Without a
    ''' colon, the whole text is trimmed. On error, a message box is shown and "" is returned.
    ''' </summary>
    Function JupiterReportNo() As String
        Try
            Dim Data As String = Strings.nz(REFERENCENO, SAMPLEID)
            Dim Pos As Integer = InStr(Data, ":")
            If Pos > 0 Then Data = Mid(Data, Pos + 1)
            Return Trim(Data)

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Returns a predicate for List(Of GRWSoilSample).Find, FindAll or Exists. The lambda captures
    ''' the Guid argument and matches on the current GUID, not GUIDORG.
    ''' </summary>
    Public Shared Function FindByGuid(Guid As Guid) As Predicate(Of GRWSoilSample)
        Return Function(GRWSoilSample2 As GRWSoilSample)

                   Return GRWSoilSample2.GUID = Guid
               End Function
    End Function

    ''' <summary>
    ''' All three tests are joined with AndAlso, so JupiterReportNo, recomputed for each sample, is
    ''' evaluated only when the laboratory matches. Option Compare Text makes the report comparison
    ''' ignore case. The depth test is strict: with SAMPLETOP 2.50, a Depth of 2.51 differs by 0.01
    ''' and matches, while 2.52 differs by 0.02 and does not.
    ''' </summary>
    Public Shared Function FindByReportNo(Laboratory As Integer, ReportNo As String, Depth As Double) As Predicate(Of GRWSoilSample)
        Return Function(GRWSoilSample2 As GRWSoilSample)

                   Return _
                    GRWSoilSample2.LABORATORY = Laboratory AndAlso
                    GRWSoilSample2.JupiterReportNo = ReportNo AndAlso
                    Math.Abs(GRWSoilSample2.SAMPLETOP - Depth) < 0.015
               End Function
    End Function

    ''' <summary>
    ''' Matches on report number alone, ignoring case under Option Compare Text. A sample whose
    ''' JupiterReportNo fails yields "", so it would match an empty ReportNo.
    ''' </summary>
    Public Shared Function FindByReportNo(ReportNo As String) As Predicate(Of GRWSoilSample)
        Return Function(GRWSoilSample2 As GRWSoilSample)

                   Return _
                    GRWSoilSample2.JupiterReportNo = ReportNo
               End Function
    End Function


    ''' <summary>
    ''' Depth alone can match several samples. Find returns the first one in list order, while
    ''' FindAll returns every match.
    ''' </summary>
    Public Shared Function FindByDepth(Depth As Double) As Predicate(Of GRWSoilSample)
        Return Function(GRWSoilSample2 As GRWSoilSample)

                   Return Math.Abs(GRWSoilSample2.SAMPLETOP - Depth) < 0.015
               End Function
    End Function

    ''' <summary>
    ''' Narrows the depth match to one laboratory. The Integer argument is widened to Long before
    ''' being compared with LABORATORY.
    ''' </summary>
    Public Shared Function FindByDepth(Laboratory As Integer, Depth As Double) As Predicate(Of GRWSoilSample)
        Return Function(GRWSoilSample2 As GRWSoilSample)

                   Return GRWSoilSample2.LABORATORY = Laboratory AndAlso Math.Abs(GRWSoilSample2.SAMPLETOP - Depth) < 0.015
               End Function
    End Function

    ''' <summary>
    ''' Also requires the analysis count to differ from ACount by less than 5. With ACount 10,
    ''' counts from 6 to 14 match and 15 does not. The depth tolerance is the same 0.015 used above.
    ''' </summary>
    Public Shared Function FindByDepthAndCount(Depth As Double, ACount As Integer) As Predicate(Of GRWSoilSample)
        Return Function(GRWSoilSample2 As GRWSoilSample)

                   Return (Math.Abs(GRWSoilSample2.SAMPLETOP - Depth) < 0.015 AndAlso Math.Abs(GRWSoilSample2.GRWSoilAnalyses.Count - ACount) < 5)
               End Function
    End Function


End Class
