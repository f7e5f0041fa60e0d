' Holds one water-volume record for a Point as typed properties mirrored onto a DataRow of the
' point's WaterVolumes table, and moves values between that row and Jupiter IntakeCatchment or
' WRRCatchment objects. Load copies row columns into the properties, while UpdateRow and
' UpdateRowKeys copy properties back, so a property change reaches the row only after one of those
' runs. EqualJupiter matches a record against Jupiter, LoadFromJupiter fills it from Jupiter,
' SaveToJupiter writes it to Jupiter, and Calculate fills volume values still at -999. Apart from
' the property accessors and FindByTime, every member catches its own exceptions and shows them in
' a message box rather than rethrowing, so callers are not told about a failure.
Imports JupiterUtilities3

Imports Utilities
Imports DBUtilities
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Windows.Forms
Partial Public Class WaterVolume
    Inherits PointObject
    ''' <summary>
    ''' The backing fields are public as well as the properties, so both can be written directly;
    ''' neither writes through to DataRow.
    ''' </summary>
    Public _PointId As Guid
    Public _ValueId As Guid
    Public _IntakeNo As Integer
    Public _Attribute As String
    Public _DateStart As Date
    Public _DateEnd As Date
    Public _Volume As Single
    Public _VolumeRelative As Single
    Public _MethodId As Integer
    Public _Flowmeter As Long
    Public _FlowmeterStart As Long
    Public _Factor As Single
    Public _Remark As String
    Public _JupiterId As Long
    Public _JupiterGuid As Guid
    Public _DataSourceId As Guid
    ''' <summary>
    ''' Both constructors take Project from Point, and Point supplies the PointDataSet whose
    ''' WaterVolumesDataTab holds the row.
    ''' </summary>
    Public Project As Project
    Public Point As Point

    ''' <summary>
    ''' Each accessor only reads or writes its backing field. A new value reaches DataRow only
    ''' through UpdateRow, UpdateRowKeys or SetDataSource.
    ''' </summary>
    Public Property PointId() As Guid
        Get
            Return _PointId
        End Get
        Set(ByVal value As Guid)
            _PointId = value
        End Set
    End Property
    Public Property ValueId() As Guid
        Get
            Return _ValueId
        End Get
        Set(ByVal value As Guid)
            _ValueId = value
        End Set
    End Property
    Public Property IntakeNo() As Integer
        Get
            Return _IntakeNo
        End Get
        Set(ByVal value As Integer)
            _IntakeNo = value
        End Set
    End Property
    Public Property Attribute() As String
        Get
            Return _Attribute
        End Get
        Set(ByVal value As String)
            _Attribute = value
        End Set
    End Property
    Public Property DateStart() As Date
        Get
            Return _DateStart
        End Get
        Set(ByVal value As Date)
            _DateStart = value
        End Set
    End Property
    Public Property DateEnd() As Date
        Get
            Return _DateEnd
        End Get
        Set(ByVal value As Date)
            _DateEnd = value
        End Set
    End Property
    Public Property Volume() As Single
        Get
            Return _Volume
        End Get
        Set(ByVal value As Single)
            _Volume = value
        End Set
    End Property
    Public Property VolumeRelative() As Single
        Get
            Return _VolumeRelative
        End Get
        Set(ByVal value As Single)
            _VolumeRelative = value
        End Set
    End Property
    Public Property MethodId() As Integer
        Get
            Return _MethodId
        End Get
        Set(ByVal value As Integer)
            _MethodId = value
        End Set
    End Property
    Public Property Flowmeter() As Long
        Get
            Return _Flowmeter
        End Get
        Set(ByVal value As Long)
            _Flowmeter = value
        End Set
    End Property
    Public Property FlowmeterStart() As Long
        Get
            Return _FlowmeterStart
        End Get
        Set(ByVal value As Long)
            _FlowmeterStart = value
        End Set
    End Property
    Public Property Factor() As Single
        Get
            Return _Factor
        End Get
        Set(ByVal value As Single)
            _Factor = value
        End Set
    End Property
    Public Property Remark() As String
        Get
            Return _Remark
        End Get
        Set(ByVal value As String)
            _Remark = value
        End Set
    End Property
    Public Property JupiterId() As Long
        Get
            Return _JupiterId
        End Get
        Set(ByVal value As Long)
            _JupiterId = value
        End Set
    End Property
    Public Property JupiterGuid() As Guid
        Get
            Return _JupiterGuid
        End Get
        Set(ByVal value As Guid)
            _JupiterGuid = value
        End Set
    End Property
    Public Property DataSourceId() As Guid
        Get
            Return _DataSourceId
        End Get
        Set(ByVal value As Guid)
            _DataSourceId = value
        End Set
    End Property
    '--------------------------------------------------
    'CONSTRUCTORS:
    '--------------------------------------------------
    'Constructor: When called, a new data row is created
    '     and added to the collection.
    '     NOTE: if this version is used when GetAll and 
    '     looping through, for each new one found, a duplicate
    '     will be added. The first way must be used
    '     when GetAll before looping through
    Public Sub New(ByVal Point As Point, Optional ByVal ValueId As Guid = Nothing)
        Try
            Me.Point = Point
            Me.Project = Me.Point.Project
            ' The row is created from the point's table but stays detached until the Rows.Add at
            ' the end, so it enters the table already carrying its keys and values.
            Me.DataRow = Me.Point.PointDataSet.WaterVolumesDataTab.NewRow
            ' Load runs on the still-empty row so the properties take whatever Strings.nz yields
            ' for its blank columns before UpdateRow writes them back. Without it, UpdateRow would
            ' write the raw field defaults instead.
            Call Load(DataRow)
            ' An omitted ValueId arrives as Guid.Empty, because Nothing for a Guid structure is
            ' Guid.Empty.
            Me.PointId = Point.PointId
            '--------------------------------------------------
            'Create a new Guid if not provided:
            '--------------------------------------------------
            Me.ValueId = Strings.nz(ValueId, Guid.NewGuid, Guid.Empty)
            '--------------------------------------------------
            'Update the DataRow:
            '--------------------------------------------------
            Call UpdateRow()
            '--------------------------------------------------
            'Add the Row to the Datatable
            '--------------------------------------------------
            Me.Point.PointDataSet.WaterVolumesDataTab.Rows.Add(DataRow)
        Catch Ex As Exception
            ' On failure the object is still constructed, and its row may never have been added to
            ' the table.
            MsgBox(Ex.ToString)
        End Try
    End Sub
    'Constructor: When a DataRow is passed, it is used as it is;
    '   no new row is added to the datatable.
    Public Sub New(ByVal Point As Point, ByVal DataRow As DataRow)
        Try
            Me.Point = Point
            Me.Project = Me.Point.Project
            ' The caller's row is kept by reference, so a later UpdateRow writes straight into
            ' that row wherever it lives.
            Me.DataRow = DataRow
            Call Load(Me.DataRow)
        Catch Ex As Exception
            MsgBox(Ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Overwrites this record's row with the other record's row and then reloads the properties.
    ''' KeepKey puts back this record's own PointId and ValueId afterwards, so the copy does not
    ''' take over the source's identity.
    ''' </summary>
    Public Sub Copy(ByVal WaterVolume As WaterVolume, Optional ByVal OverwriteIfNull As Boolean = False, _
            Optional ByVal KeepKey As Boolean = False)
        Try
            ' The keys are saved before the copy, because CopyDataRow and Load may replace them
            ' with the source's values.
            Dim LPointId As Guid = Me.PointId
            Dim LValueId As Guid = Me.ValueId
            '----------------------
            'Copy Values
            '----------------------
            Call dbMisc.CopyDataRow(WaterVolume.DataRow, Me.DataRow, OverwriteIfNull)
            ' Without this reload the properties would still show the pre-copy values while the
            ' row holds the copied ones.
            Call Load(Me.DataRow)
            '-------------------------------
            'Restore Keys:
            '-------------------------------
            If KeepKey Then
                Me.PointId = LPointId
                Me.ValueId = LValueId
                ' Only the key columns are rewritten here. The other columns keep what the copy
                ' put in them.
                Call UpdateRowKeys()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Unlike a plain DataSourceId assignment, this updates both the property and the row column,
    ''' so no UpdateRow is needed afterwards.
    ''' </summary>
    Public Sub SetDataSource(ByVal DataSourceId As Guid)
        Try
            Me.DataSourceId = DataSourceId
            DataRow("DataSourceId") = DataSourceId
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    '----------------------------------------------------------------------
    '   Load: Get the values from DataTables to Properties:
    '----------------------------------------------------------------------
    Public Sub Load(ByVal DataRow As DataRow)
        Try
            ' Each column is read through Strings.nz with a second argument of Guid.Empty, -999,
            ' an empty string or 1/1/1900. Calculate relies on -999 to recognise a volume that has
            ' not been set.
            Me.PointId = Strings.nz(DataRow("PointId"), Guid.Empty)
            Me.ValueId = Strings.nz(DataRow("ValueId"), Guid.Empty)
            Me.IntakeNo = Strings.nz(DataRow("IntakeNo"), CInt(-999))
            Me.Attribute = Strings.nz(DataRow("Attribute"), "")
            Me.DateStart = Strings.nz(DataRow("DateStart"), #1/1/1900#)
            Me.DateEnd = Strings.nz(DataRow("DateEnd"), #1/1/1900#)
            ' The Integer -999 is converted into the Single, Long and Integer properties, so it
            ' can later be compared as -999 in Calculate.
            Me.Volume = Strings.nz(DataRow("Volume"), CInt(-999))
            Me.VolumeRelative = Strings.nz(DataRow("VolumeRelative"), CInt(-999))
            Me.MethodId = Strings.nz(DataRow("MethodId"), CInt(-999))
            Me.Flowmeter = Strings.nz(DataRow("Flowmeter"), CInt(-999))
            Me.FlowmeterStart = Strings.nz(DataRow("FlowmeterStart"), CInt(-999))
            Me.Factor = Strings.nz(DataRow("Factor"), CInt(-999))
            Me.Remark = Strings.nz(DataRow("Remark"), CStr(""))
            Me.JupiterId = Strings.nz(DataRow("JupiterId"), CInt(-999))
            Me.JupiterGuid = Strings.nz(DataRow("JupiterGuid"), Guid.Empty)
            Me.DataSourceId = Strings.nz(DataRow("DataSourceId"), Guid.Empty)
        Catch Ex As Exception
            MsgBox(Ex.ToString)
        End Try
    End Sub
    '----------------------------------------------------------------------
    '   UpdateRowKeys: Put the Keys from the Properties to DataTables:
    '----------------------------------------------------------------------
    Public Sub UpdateRowKeys()
        Try
            ' Writes only the two key columns, leaving every other column untouched. Copy depends
            ' on this when KeepKey is set.
            DataRow("PointId") = Strings.nulv(PointId, Guid.Empty)
            DataRow("ValueId") = Strings.nulv(ValueId, Guid.Empty)
        Catch Ex As Exception
            MsgBox(Ex.ToString)
        End Try
    End Sub
    '----------------------------------------------------------------------
    '   UpdateRow: Put the Values from the Properties to DataTables:
    '----------------------------------------------------------------------
    Public Sub UpdateRow()
        Try
            '-----------------------------------------------
            'Keys:
            '-----------------------------------------------
            DataRow("PointId") = Strings.nulv(PointId, Guid.Empty)
            DataRow("ValueId") = Strings.nulv(ValueId, Guid.Empty)
            '-----------------------------------------------
            'Other:
            '-----------------------------------------------
            DataRow("IntakeNo") = Strings.nulv(IntakeNo, CInt(-999))
            DataRow("Attribute") = Strings.nulv(Attribute, CStr(""))
            DataRow("DateStart") = Strings.nulv(DateStart, #1/1/1900#)
            DataRow("DateEnd") = Strings.nulv(DateEnd, #1/1/1900#)
            DataRow("Volume") = Strings.nulv(Volume, CInt(-999))
            DataRow("VolumeRelative") = Strings.nulv(VolumeRelative, CInt(-999))
            DataRow("MethodId") = Strings.nulv(MethodId, CInt(-999))
            DataRow("Flowmeter") = Strings.nulv(Flowmeter, CInt(-999))
            DataRow("FlowmeterStart") = Strings.nulv(FlowmeterStart, CInt(-999))
            DataRow("Factor") = Strings.nulv(Factor, CInt(-999))
            DataRow("Remark") = Strings.nulv(Remark, CStr(""))
            DataRow("JupiterId") = Strings.nulv(JupiterId, CInt(-999))
            DataRow("JupiterGuid") = Strings.nulv(JupiterGuid, Guid.Empty)
            DataRow("DataSourceId") = Strings.nulv(DataSourceId, Guid.Empty)
        Catch Ex As Exception
            MsgBox(Ex.ToString)
        End Try
    End Sub

    '20150923: Not so sure whether DateStart, DateEnd should also be included???
    'Maybe useful for Jupiter: maybe only one session per day is allowed and every intake
    '   will be imported on a new day???
    'So...include DateEnd, but not DateStart???
    'Why not add an importance field to decide which to retain???
    '   Or let Jupiter be Leading then...
    'Furthermore, it is really not possible to determine whether two records must be 
    'treated as one (update) or must be treated seperately (insert). Maybe this is a different
    'case for Catchment and Intake, because Intakes are registered by time, while Catchment are
    'probably NOT registered by time...
    Public Function EqualJupiter(ByVal IntakeCatchment As Jupiterutilities3.IntakeCatchment) As Boolean
        Try
            ' Dates, Attribute and MethodId must match exactly. Volume, flowmeter readings and
            ' factor only need to agree within 0.01, so a volume of 120.004 still matches 120.0.
            If Me.DateStart <> IntakeCatchment.STARTDATE Then Return False
            If Me.DateEnd <> IntakeCatchment.ENDDATE Then Return False
            If Me.Attribute <> IntakeCatchment.ATTRIBUTE Then Return False

            If Math.Abs(Me.Volume - IntakeCatchment.VOLUME) > 0.01 Then Return False

            If Me.MethodId <> IntakeCatchment.METHOD Then Return False
            If Math.Abs(Me.Flowmeter - IntakeCatchment.FLOWMETER) > 0.01 Then Return False
            If Math.Abs(Me.FlowmeterStart - IntakeCatchment.FLOWMETERSTART) > 0.01 Then Return False
            If Math.Abs(Me.Factor - IntakeCatchment.CONVERSIONFACTOR) > 0.01 Then Return False
            ' Remarks are compared only after both pass through Strings.FlatString.
            If Strings.FlatString(Me.Remark) <> Strings.FlatString(IntakeCatchment.REMARK) Then Return False

            ' IntakeNo, PointId, ValueId and VolumeRelative are not part of the comparison, so two
            ' records at different intakes can still be judged equal.
            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            ' An exception counts as not equal, which a caller cannot tell apart from a real
            ' mismatch.
            Return False
        End Try
    End Function
    Public Function EqualJupiter(ByVal WRRCatchment As Jupiterutilities3.WRRCatchment) As Boolean
        Try
            If Me.DateStart <> WRRCatchment.STARTDATE Then Return False
            If Me.DateEnd <> WRRCatchment.ENDDATE Then Return False
            If Me.Attribute <> WRRCatchment.ATTRIBUTE Then Return False

            ' The WRR variant compares Volume with AMOUNT and Flowmeter with FLOWMETEREND, where
            ' the intake variant uses VOLUME and FLOWMETER.
            If Math.Abs(Me.Volume - WRRCatchment.AMOUNT) > 0.01 Then Return False

            If Me.MethodId <> WRRCatchment.METHOD Then Return False
            If Math.Abs(Me.Flowmeter - WRRCatchment.FLOWMETEREND) > 0.01 Then Return False
            If Math.Abs(Me.FlowmeterStart - WRRCatchment.FLOWMETERSTART) > 0.01 Then Return False
            If Math.Abs(Me.Factor - WRRCatchment.CONVERSIONFACTOR) > 0.01 Then Return False
            If Strings.FlatString(Me.Remark) <> Strings.FlatString(WRRCatchment.REMARK) Then Return False

            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies the same fields that EqualJupiter compares and then writes the whole record to the
    ''' row. Keys, IntakeNo and VolumeRelative keep their current values.
    ''' </summary>
    Public Sub LoadFromJupiter(ByVal IntakeCatchment As Jupiterutilities3.IntakeCatchment)
        Try
            Me.DateStart = IntakeCatchment.STARTDATE
            Me.DateEnd = IntakeCatchment.ENDDATE
            Me.Attribute = IntakeCatchment.ATTRIBUTE
            Me.Volume = IntakeCatchment.VOLUME
            Me.MethodId = IntakeCatchment.METHOD
            Me.Flowmeter = IntakeCatchment.FLOWMETER
            Me.FlowmeterStart = IntakeCatchment.FLOWMETERSTART
            Me.Factor = IntakeCatchment.CONVERSIONFACTOR
            Me.Remark = IntakeCatchment.REMARK

            Call Me.UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Same mapping as the IntakeCatchment overload, except that Volume comes from AMOUNT and
    ''' Flowmeter from FLOWMETEREND.
    ''' </summary>
    Public Sub LoadFromJupiter(ByVal WRRCatchment As Jupiterutilities3.WRRCatchment)
        Try
            Me.DateStart = WRRCatchment.STARTDATE
            Me.DateEnd = WRRCatchment.ENDDATE
            Me.Attribute = WRRCatchment.ATTRIBUTE
            Me.Volume = WRRCatchment.AMOUNT
            Me.MethodId = WRRCatchment.METHOD
            Me.FlowmeterStart = WRRCatchment.FLOWMETERSTART
            Me.Flowmeter = WRRCatchment.FLOWMETEREND
            Me.Factor = WRRCatchment.CONVERSIONFACTOR
            Me.Remark = WRRCatchment.REMARK

            Call Me.UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors LoadFromJupiter in the other direction. The Jupiter object's own UpdateRow then
    ''' carries the values into its row.
    ''' </summary>
    Public Sub SaveToJupiter(ByVal IntakeCatchment As Jupiterutilities3.IntakeCatchment)
        Try
            IntakeCatchment.STARTDATE = Me.DateStart
            IntakeCatchment.ENDDATE = Me.DateEnd
            IntakeCatchment.ATTRIBUTE = Me.Attribute
            IntakeCatchment.VOLUME = Me.Volume
            IntakeCatchment.METHOD = Me.MethodId
            IntakeCatchment.FLOWMETER = Me.Flowmeter
            IntakeCatchment.FLOWMETERSTART = Me.FlowmeterStart
            IntakeCatchment.CONVERSIONFACTOR = Me.Factor
            IntakeCatchment.REMARK = Me.Remark

            IntakeCatchment.UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub SaveToJupiter(ByVal WRRCatchment As Jupiterutilities3.WRRCatchment)
        Try
            WRRCatchment.STARTDATE = Me.DateStart
            WRRCatchment.ENDDATE = Me.DateEnd
            WRRCatchment.ATTRIBUTE = Me.Attribute
            WRRCatchment.AMOUNT = Me.Volume
            WRRCatchment.METHOD = Me.MethodId
            WRRCatchment.FLOWMETERSTART = Me.FlowmeterStart
            WRRCatchment.FLOWMETEREND = Me.Flowmeter
            WRRCatchment.CONVERSIONFACTOR = Me.Factor
            WRRCatchment.REMARK = Me.Remark

            WRRCatchment.UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Fills Volume and VolumeRelative only while they are still at -999, so values that were set
    ''' explicitly are never recomputed. Volume is handled first so that a freshly computed volume
    ''' can feed VolumeRelative in the same call.
    ''' </summary>
    Public Sub Calculate()
        Try
            Dim LChanged As Boolean = False
            ' The -999 test is an exact comparison on a Single, and it works because Load and the
            ' constructors store that exact integer value.
            If Me.Volume = -999 Then
                If Me.Factor > 0 AndAlso Me.Flowmeter > 0 AndAlso Me.FlowmeterStart > 0 Then
                    ' For example, Factor 1.5 with Flowmeter 1200 and FlowmeterStart 1000 gives
                    ' Volume 1.5 * 200 = 300. Any zero or negative input leaves Volume at -999.
                    Me.Volume = Me.Factor * (Me.Flowmeter - Me.FlowmeterStart)
                    LChanged = True
                End If
            End If
            If Me.VolumeRelative = -999 Then
                ' Dates on or before 1/1/1910 are treated as unset, which excludes the 1/1/1900
                ' value that Load uses for a missing date.
                If Me.Volume > 0 AndAlso Me.DateStart > #1/1/1910# AndAlso Me.DateEnd > #1/1/1910# Then
                    ' Whole days between the dates divide the volume, and the result is rounded to
                    ' 3 decimals. For example, 300 over 1 Jan to 31 Jan (30 days) gives 10.
                    Me.VolumeRelative = CSng(Math.Round(Me.Volume / DateDiff(DateInterval.Day, Me.DateStart, Me.DateEnd), 3))
                    LChanged = True
                End If
            End If
            ' The row is rewritten only when something was actually computed.
            If LChanged Then
                UpdateRow()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a predicate for list searches such as List.Find. It matches on intake number and
    ''' exact start date, ignoring DateEnd and keys.
    ''' </summary>
    Public Shared Function FindByTime(ByVal IntakeNo As Integer, ByVal DateStart As Date) As Predicate(Of WaterVolume)
        Return Function(WaterVolume2 As WaterVolume) _
            IntakeNo = WaterVolume2.IntakeNo And DateStart = WaterVolume2.DateStart
    End Function

End Class
