' Wraps one intake row of a Jupiter dataset as a typed object that belongs to a parent Borehole
' and holds the child objects built from related rows. Load copies each column into a property,
' using a fallback value when the column is read through nz or ngz. UpdateRow writes the
' properties back into the same DataRow. JupiterObj turns the row, not the properties, into a
' PCJupiterXLProd.intake, so edits reach the export only after UpdateRow. Exceptions are caught
' and shown in a message box, except in JupiterObj, which returns Nothing.
Imports DBUtilities.PCJupiterXLProd
Imports Utilities.Strings
Public Class Intake
    Inherits JupiterObject
    ''' <summary>
    ''' The backing fields are public as well as wrapped by the properties below, so either can be
    ''' written; in both cases only the in-memory value changes until UpdateRow copies it into
    ''' DataRow.
    ''' </summary>
    Public _GUID_BOREHOLE As Guid
    Public _BOREHOLEID As Long
    Public _BOREHOLENO As String
    Public _GUID As Guid
    Public _INTAKEID As Long
    Public _INTAKENO As Long
    Public _STRINGNO As Long
    Public _WATERAGE As String
    Public _DEPOSITNO As String
    Public _DEPOSITTYPE As Long
    Public _MAINCLASS As String
    Public _MONITORINGTYPE As Long
    Public _RESERVOIRROCK As String
    Public _RESERVOIRTYPE As Long
    Public _SPECIALUSABLE As String
    Public _WATERTABLETYPE As Long
    Public _SOUNDABILITY As String
    Public _SOUNDABILITYREMARK As String
    Public _SOUNDTUBEINSIDEDIAM As Double
    Public _INSERTDATE As Date
    Public _UPDATEDATE As Date
    Public _INSERTUSER As String
    Public _UPDATEUSER As String

    Public Property GUID_BOREHOLE As Guid
        Get
            Return _GUID_BOREHOLE
        End Get
        Set(ByVal value As Guid)
            _GUID_BOREHOLE = value
        End Set
    End Property
    Public Property BOREHOLEID As Long
        Get
            Return _BOREHOLEID
        End Get
        Set(ByVal value As Long)
            _BOREHOLEID = value
        End Set
    End Property
    Public Property BOREHOLENO As String
        Get
            Return _BOREHOLENO
        End Get
        Set(ByVal value As String)
            _BOREHOLENO = value
        End Set
    End Property
    Public Property GUID As Guid
        Get
            Return _GUID
        End Get
        Set(ByVal value As Guid)
            _GUID = value
        End Set
    End Property
    Public Property INTAKEID As Long
        Get
            Return _INTAKEID
        End Get
        Set(ByVal value As Long)
            _INTAKEID = value
        End Set
    End Property
    Public Property INTAKENO As Long
        Get
            Return _INTAKENO
        End Get
        Set(ByVal value As Long)
            _INTAKENO = value
        End Set
    End Property
    Public Property STRINGNO As Long
        Get
            Return _STRINGNO
        End Get
        Set(ByVal value As Long)
            _STRINGNO = value
        End Set
    End Property
    Public Property WATERAGE As String
        Get
            Return _WATERAGE
        End Get
        Set(ByVal value As String)
            _WATERAGE = value
        End Set
    End Property
    Public Property DEPOSITNO As String
        Get
            Return _DEPOSITNO
        End Get
        Set(ByVal value As String)
            _DEPOSITNO = value
        End Set
    End Property
    Public Property DEPOSITTYPE As Long
        Get
            Return _DEPOSITTYPE
        End Get
        Set(ByVal value As Long)
            _DEPOSITTYPE = value
        End Set
    End Property
    Public Property MAINCLASS As String
        Get
            Return _MAINCLASS
        End Get
        Set(ByVal value As String)
            _MAINCLASS = value
        End Set
    End Property
    Public Property MONITORINGTYPE As Long
        Get
            Return _MONITORINGTYPE
        End Get
        Set(ByVal value As Long)
            _MONITORINGTYPE = value
        End Set
    End Property
    Public Property RESERVOIRROCK As String
        Get
            Return _RESERVOIRROCK
        End Get
        Set(ByVal value As String)
            _RESERVOIRROCK = value
        End Set
    End Property
    Public Property RESERVOIRTYPE As Long
        Get
            Return _RESERVOIRTYPE
        End Get
        Set(ByVal value As Long)
            _RESERVOIRTYPE = value
        End Set
    End Property
    Public Property SPECIALUSABLE As String
        Get
            Return _SPECIALUSABLE
        End Get
        Set(ByVal value As String)
            _SPECIALUSABLE = value
        End Set
    End Property
    Public Property WATERTABLETYPE As Long
        Get
            Return _WATERTABLETYPE
        End Get
        Set(ByVal value As Long)
            _WATERTABLETYPE = value
        End Set
    End Property
    Public Property SOUNDABILITY As String
        Get
            Return _SOUNDABILITY
        End Get
        Set(ByVal value As String)
            _SOUNDABILITY = value
        End Set
    End Property
    Public Property SOUNDABILITYREMARK As String
        Get
            Return _SOUNDABILITYREMARK
        End Get
        Set(ByVal value As String)
            _SOUNDABILITYREMARK = value
        End Set
    End Property
    Public Property SOUNDTUBEINSIDEDIAM As Double
        Get
            Return _SOUNDTUBEINSIDEDIAM
        End Get
        Set(ByVal value As Double)
            _SOUNDTUBEINSIDEDIAM = value
        End Set
    End Property
    Public Property INSERTDATE As Date
        Get
            Return _INSERTDATE
        End Get
        Set(ByVal value As Date)
            _INSERTDATE = value
        End Set
    End Property
    Public Property UPDATEDATE As Date
        Get
            Return _UPDATEDATE
        End Get
        Set(ByVal value As Date)
            _UPDATEDATE = value
        End Set
    End Property
    Public Property INSERTUSER As String
        Get
            Return _INSERTUSER
        End Get
        Set(ByVal value As String)
            _INSERTUSER = value
        End Set
    End Property
    Public Property UPDATEUSER As String
        Get
            Return _UPDATEUSER
        End Get
        Set(ByVal value As String)
            _UPDATEUSER = value
        End Set
    End Property

    ''' <summary>
    ''' Set from GUID inside Load, so it keeps the GUID as first read from the row even if GUID is
    ''' reassigned later; in the new-row constructor it holds the value read from the blank row, not
    ''' JupiterGuid.
    ''' </summary>
    Public GUIDORG As Guid
    ''' <summary>
    ''' Parent borehole; the new-row constructor takes JupiterDataSet and GUID from it, so it must
    ''' be set before that constructor touches the dataset.
    ''' </summary>
    Public Borehole As Borehole
    ''' <summary>
    ''' The four child lists start empty and are filled only by Load, one object per related child
    ''' row; each child receives Me as its parent.
    ''' </summary>
    Public WATLevMPs As New List(Of WATLevMP)
    Public Screens As New List(Of Screen)
    Public WATLevels As New List(Of WATLevel)
    Public Pumpings As New List(Of Pumping)

    ''' <summary>
    ''' Leaves Borehole and DataRow unassigned; both must be set before UpdateRow or JupiterObj
    ''' touch the row.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Wraps an existing row. Borehole and DataRow are assigned before Load, so the intake is
    ''' already attached to its parent when Load creates child objects with Me. On an exception the
    ''' message is shown and the object keeps whatever fields were set.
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
    ''' <summary>
    ''' Creates a brand-new intake. The steps run in order: prepare the Intake table, make a
    ''' detached row, read its blank values through Load, then overwrite the parent link and GUID.
    ''' </summary>
    Public Sub New(Borehole As Borehole, JupiterGuid As Guid)
        Try
            Me.Borehole = Borehole
            Me.Borehole.JupiterDataSet.LoadEmpty("Intake")
            DataRow = Me.Borehole.JupiterDataSet.IntakeDataTab.NewRow
            Load(DataRow)
            GUID_BOREHOLE = Me.Borehole.GUID
            GUID = JupiterGuid
            ' UpdateRow runs before Rows.Add, so the row enters IntakeDataTab already holding
            ' every property value, including the fallbacks Load picked and the two GUIDs just
            ' set.
            UpdateRow()
            Me.Borehole.JupiterDataSet.IntakeDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Reads every column by name, so the row must have all of them; a missing column throws, the
    ''' catch shows it, and the later fields and all child lists stay unloaded.
    ''' </summary>
    Private Sub Load(DataRow As DataRow)
        Dim InfoStr As String = ""
        Try
            ' The second argument of each nz or ngz call is the fallback for that column: -999 for
            ' numeric codes and IDs, an empty string for text, Guid.Empty for GUIDs and 1/1/1900
            ' for dates.
            GUID_BOREHOLE = ngz(DataRow.Item("GUID_BOREHOLE"), Guid.Empty)
            BOREHOLEID = nz(DataRow.Item("BOREHOLEID"), -999)
            BOREHOLENO = nz(DataRow.Item("BOREHOLENO"), "")
            GUID = ngz(DataRow.Item("GUID"), Guid.Empty)
            ' Captured right after GUID is read, before any caller can change GUID.
            GUIDORG = GUID
            INTAKEID = nz(DataRow.Item("INTAKEID"), -999)
            INTAKENO = nz(DataRow.Item("INTAKENO"), -999)
            STRINGNO = nz(DataRow.Item("STRINGNO"), -999)
            WATERAGE = nz(DataRow.Item("WATERAGE"), "")
            DEPOSITNO = nz(DataRow.Item("DEPOSITNO"), "")
            DEPOSITTYPE = nz(DataRow.Item("DEPOSITTYPE"), -999)
            MAINCLASS = nz(DataRow.Item("MAINCLASS"), "")
            MONITORINGTYPE = nz(DataRow.Item("MONITORINGTYPE"), -999)
            RESERVOIRROCK = nz(DataRow.Item("RESERVOIRROCK"), "")
            RESERVOIRTYPE = nz(DataRow.Item("RESERVOIRTYPE"), -999)
            SPECIALUSABLE = nz(DataRow.Item("SPECIALUSABLE"), "")
            WATERTABLETYPE = nz(DataRow.Item("WATERTABLETYPE"), -999)
            SOUNDABILITY = nz(DataRow.Item("SOUNDABILITY"), "")
            SOUNDABILITYREMARK = nz(DataRow.Item("SOUNDABILITYREMARK"), "")
            SOUNDTUBEINSIDEDIAM = nz(DataRow.Item("SOUNDTUBEINSIDEDIAM"), -999)
            INSERTDATE = nz(DataRow.Item("INSERTDATE"), #1/1/1900#)
            UPDATEDATE = nz(DataRow.Item("UPDATEDATE"), #1/1/1900#)
            INSERTUSER = nz(DataRow.Item("INSERTUSER"), "")
            UPDATEUSER = nz(DataRow.Item("UPDATEUSER"), "")
            ' Child rows come through the dataset relations named WATLevMPs, Screens, WATLevels
            ' and Pumpings; if a relation is missing, GetChildRows throws and the remaining
            ' collections are skipped.
            Dim WATLevMPDataRows As DataRow() = DataRow.GetChildRows("WATLevMPs")
            For Each WATLevMPDataRow As DataRow In WATLevMPDataRows
                WATLevMPs.Add(New WATLevMP(Me, WATLevMPDataRow))
            Next

            Dim ScreenDataRows As DataRow() = DataRow.GetChildRows("Screens")
            For Each ScreenDataRow As DataRow In ScreenDataRows
                Screens.Add(New Screen(Me, ScreenDataRow))
            Next

            Dim WATLevelDataRows As DataRow() = DataRow.GetChildRows("WATLevels")
            For Each WATLevelDataRow As DataRow In WATLevelDataRows
                WATLevels.Add(New WATLevel(Me, WATLevelDataRow))
            Next

            Dim PumpingsDataRows As DataRow() = DataRow.GetChildRows("Pumpings")
            For Each PumpingsDataRow As DataRow In PumpingsDataRows
                Pumpings.Add(New Pumping(Me, PumpingsDataRow))
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors Load column for column with the same fallback values, and writes only the intake's
    ''' own fields; child objects, Borehole and GUIDORG are left alone. Any edit to a property needs
    ''' this call before JupiterObj or a save can see it.
    ''' </summary>
    Public Sub UpdateRow()
        Dim Infostr As String = ""
        Try
            DataRow.Item("GUID_BOREHOLE") = nulv(GUID_BOREHOLE, Guid.Empty)
            DataRow.Item("BOREHOLEID") = nulv(BOREHOLEID, -999)
            DataRow.Item("BOREHOLENO") = nulv(BOREHOLENO, "")
            DataRow.Item("GUID") = nulv(GUID, Guid.Empty)
            DataRow.Item("INTAKEID") = nulv(INTAKEID, -999)
            DataRow.Item("INTAKENO") = nulv(INTAKENO, -999)
            DataRow.Item("STRINGNO") = nulv(STRINGNO, -999)
            DataRow.Item("WATERAGE") = nulv(WATERAGE, "")
            DataRow.Item("DEPOSITNO") = nulv(DEPOSITNO, "")
            DataRow.Item("DEPOSITTYPE") = nulv(DEPOSITTYPE, -999)
            DataRow.Item("MAINCLASS") = nulv(MAINCLASS, "")
            DataRow.Item("MONITORINGTYPE") = nulv(MONITORINGTYPE, -999)
            DataRow.Item("RESERVOIRROCK") = nulv(RESERVOIRROCK, "")
            DataRow.Item("RESERVOIRTYPE") = nulv(RESERVOIRTYPE, -999)
            DataRow.Item("SPECIALUSABLE") = nulv(SPECIALUSABLE, "")
            DataRow.Item("WATERTABLETYPE") = nulv(WATERTABLETYPE, -999)
            DataRow.Item("SOUNDABILITY") = nulv(SOUNDABILITY, "")
            DataRow.Item("SOUNDABILITYREMARK") = nulv(SOUNDABILITYREMARK, "")
            DataRow.Item("SOUNDTUBEINSIDEDIAM") = nulv(SOUNDTUBEINSIDEDIAM, -999)
            DataRow.Item("INSERTDATE") = nulv(INSERTDATE, #1/1/1900#)
            DataRow.Item("UPDATEDATE") = nulv(UPDATEDATE, #1/1/1900#)
            DataRow.Item("INSERTUSER") = nulv(INSERTUSER, "")
            DataRow.Item("UPDATEUSER") = nulv(UPDATEUSER, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Builds the export object straight from DataRow. DataRow.Table is read outside the Try, so a
    ''' missing DataRow raises to the caller instead of returning Nothing.
    ''' </summary>
    Public Function JupiterObj() As PCJupiterXLProd.intake

        Dim DT As DataTable = DataRow.Table
        Dim JObj As New PCJupiterXLProd.intake
        Try


            ' Each column is copied only when the table has it and the cell is not DBNull, so
            ' missing or null columns leave the export field at its default. GUIDs are exported as
            ' their string form.
            If DT.Columns.Contains("GUID_BOREHOLE") AndAlso Not IsDBNull(DataRow("GUID_BOREHOLE")) Then JObj.guidBorehole = DataRow("GUID_BOREHOLE").ToString()
            ' For numeric and date members the matching Specified flag is set to True alongside
            ' the value; with XML serialization that flag decides whether the member is written at
            ' all.
            If DT.Columns.Contains("BOREHOLEID") AndAlso Not IsDBNull(DataRow("BOREHOLEID")) Then
                JObj.boreholeid = CLng(DataRow("BOREHOLEID"))
                JObj.boreholeidSpecified = True
            End If
            ' Text columns are trimmed before export, so padded values such as "  A " go out as
            ' "A".
            If DT.Columns.Contains("BOREHOLENO") AndAlso Not IsDBNull(DataRow("BOREHOLENO")) Then JObj.boreholeno = Trim(DataRow("BOREHOLENO"))
            If DT.Columns.Contains("GUID") AndAlso Not IsDBNull(DataRow("GUID")) Then JObj.guid = DataRow("GUID").ToString()
            If DT.Columns.Contains("INTAKEID") AndAlso Not IsDBNull(DataRow("INTAKEID")) Then
                JObj.intakeid = CLng(DataRow("INTAKEID"))
                JObj.intakeidSpecified = True
            End If
            ' INTAKENO is assigned without setting any Specified flag.
            If DT.Columns.Contains("INTAKENO") AndAlso Not IsDBNull(DataRow("INTAKENO")) Then JObj.intakeno = CLng(DataRow("INTAKENO"))
            If DT.Columns.Contains("STRINGNO") AndAlso Not IsDBNull(DataRow("STRINGNO")) Then
                JObj.stringno = CLng(DataRow("STRINGNO"))
                JObj.stringnoSpecified = True
            End If
            If DT.Columns.Contains("WATERAGE") AndAlso Not IsDBNull(DataRow("WATERAGE")) Then JObj.waterage = Trim(DataRow("WATERAGE"))
            If DT.Columns.Contains("DEPOSITNO") AndAlso Not IsDBNull(DataRow("DEPOSITNO")) Then JObj.depositno = Trim(DataRow("DEPOSITNO"))
            If DT.Columns.Contains("DEPOSITTYPE") AndAlso Not IsDBNull(DataRow("DEPOSITTYPE")) Then
                JObj.deposittype = CLng(DataRow("DEPOSITTYPE"))
                JObj.deposittypeSpecified = True
            End If
            If DT.Columns.Contains("MAINCLASS") AndAlso Not IsDBNull(DataRow("MAINCLASS")) Then JObj.mainclass = Trim(DataRow("MAINCLASS"))
            If DT.Columns.Contains("MONITORINGTYPE") AndAlso Not IsDBNull(DataRow("MONITORINGTYPE")) Then
                JObj.monitoringtype = CLng(DataRow("MONITORINGTYPE"))
                JObj.monitoringtypeSpecified = True
            End If
            If DT.Columns.Contains("RESERVOIRROCK") AndAlso Not IsDBNull(DataRow("RESERVOIRROCK")) Then JObj.reservoirrock = Trim(DataRow("RESERVOIRROCK"))
            If DT.Columns.Contains("RESERVOIRTYPE") AndAlso Not IsDBNull(DataRow("RESERVOIRTYPE")) Then
                JObj.reservoirtype = CLng(DataRow("RESERVOIRTYPE"))
                JObj.reservoirtypeSpecified = True
            End If
            If DT.Columns.Contains("SPECIALUSABLE") AndAlso Not IsDBNull(DataRow("SPECIALUSABLE")) Then JObj.specialusable = Trim(DataRow("SPECIALUSABLE"))
            If DT.Columns.Contains("WATERTABLETYPE") AndAlso Not IsDBNull(DataRow("WATERTABLETYPE")) Then
                JObj.watertabletype = CLng(DataRow("WATERTABLETYPE"))
                JObj.watertabletypeSpecified = True
            End If
            If DT.Columns.Contains("SOUNDABILITY") AndAlso Not IsDBNull(DataRow("SOUNDABILITY")) Then JObj.soundability = Trim(DataRow("SOUNDABILITY"))
            ' SOUNDABILITYREMARK is copied as stored, without Trim.
            If DT.Columns.Contains("SOUNDABILITYREMARK") AndAlso Not IsDBNull(DataRow("SOUNDABILITYREMARK")) Then JObj.soundabilityremark = DataRow("SOUNDABILITYREMARK")
            If DT.Columns.Contains("SOUNDTUBEINSIDEDIAM") AndAlso Not IsDBNull(DataRow("SOUNDTUBEINSIDEDIAM")) Then
                ' The diameter is converted with CDbl; a cell that cannot be converted throws, and
                ' the catch then discards the whole object.
                JObj.soundtubeinsidediam = CDbl(DataRow("SOUNDTUBEINSIDEDIAM"))
                JObj.soundtubeinsidediamSpecified = True
            End If
            If DT.Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(DataRow("INSERTDATE")) Then
                ' Dates are assigned from the cell without conversion, so the column must hold a
                ' Date.
                JObj.insertdate = DataRow("INSERTDATE")
                JObj.insertdateSpecified = True
            End If
            If DT.Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(DataRow("UPDATEDATE")) Then
                JObj.updatedate = DataRow("UPDATEDATE")
                JObj.updatedateSpecified = True
            End If
            If DT.Columns.Contains("INSERTUSER") AndAlso Not IsDBNull(DataRow("INSERTUSER")) Then JObj.insertuser = Trim(DataRow("INSERTUSER"))
            If DT.Columns.Contains("UPDATEUSER") AndAlso Not IsDBNull(DataRow("UPDATEUSER")) Then JObj.updateuser = Trim(DataRow("UPDATEUSER"))

            ' Any exception above sends control to the catch, so the caller gets either a fully
            ' built object or Nothing.
            Return JObj
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    Public Sub UpdateRow(JObj As PCJupiterXLProd.intake)
        Try
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Returns a predicate for List(Of Intake) methods such as Find or FindAll; it compares the
    ''' current GUID, not GUIDORG, so an intake whose GUID was reassigned is found only by its new
    ''' value.
    ''' </summary>
    Public Shared Function FindByGuid(Guid As Guid) As Predicate(Of Intake)
        Return Function(Intake) Guid = Intake.GUID
    End Function
    ''' <summary>
    ''' The Integer argument is widened to Long for the comparison with INTAKENO. An intake that
    ''' Load gave the fallback -999 matches a search for -999, and if no intake has that number,
    ''' Find returns Nothing.
    ''' </summary>
    Public Shared Function FindByIntakeNo(IntakeNo As Integer) As Predicate(Of Intake)
        Return Function(Intake) IntakeNo = Intake.INTAKENO
    End Function
End Class
