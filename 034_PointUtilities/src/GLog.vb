' Maps one row of the point data set's GLogs table onto a GLog object and back, and keeps the
' GLogValue and GLogFeature objects built from that row's child rows. A GLog is either created on
' a fresh row, which receives the owning Point's PointId and a new LogId before it is added to the
' table, or wrapped around an existing row, which is only read. Load pulls every column into the
' properties and then builds the child lists; UpdateRow pushes the properties back, so property
' edits reach the row only when UpdateRow runs. Copy, SetDataSource, UpdateRowKeys and Delete all
' act on the same Me.DataRow, and each constructor and Sub catches exceptions, shows them with
' MsgBox and returns normally.
Imports DBUtilities

Partial Public Class GLog
   Inherits PointObject

   ''' <summary>
   ''' One backing field per column of the GLogs row. The fields are Public, so other code can set
   ''' them directly; the properties below add no checks, and either route changes only the object
   ''' until UpdateRow copies the values into the row.
   ''' </summary>
   Public _PointId As Guid
   Public _LogId As Guid
   Public _LogGroup As String
   Public _Log As String
   Public _LogType As String
   Public _DepthUnit As String
   Public _Unit As String
   Public _Direction As String
   Public _Probe As String
   Public _Casing As String
   Public _Reference As String
   ''' <summary>
   ''' Single, matching the other numeric scale values; Load and UpdateRow both use -999 as the
   ''' default passed to nz and nulv for this column.
   ''' </summary>
   Public _ReferenceLevel As Single
   Public _Filename As String
   Public _LogDate As Date
   Public _LogCompany As String
   Public _LogInitials As String
   Public _Caption As String
   Public _Description1 As String
   Public _Description2 As String
   Public _Description3 As String
   Public _Column As Integer
   Public _Sequence As Integer
   Public _CurveTypeId As Integer
   Public _StartValue As Single
   Public _EndValue As Single
   Public _LogarithmicScale As Boolean
   Public _LimitType As String
   Public _Limit As Single
   ''' <summary>
   ''' Colours are held as Long and, like the other numeric columns, default to -999 in Load and
   ''' UpdateRow.
   ''' </summary>
   Public _LineColor As Long
   Public _FillColor As Long
   Public _LimitColor As Long
   Public _Interval As Single
   Public _Factor As Single
   Public _Active As Boolean
   ''' <summary>
   ''' Written by UpdateRow with the other columns and also by SetDataSource, which writes this one
   ''' column on its own.
   ''' </summary>
   Public _DataSourceId As Guid

   ''' <summary>
   ''' All properties from here on are plain get/set pairs over the fields above; none touches the
   ''' DataRow or validates its value.
   ''' </summary>
   Public Property PointId() As Guid
      Get
         Return _PointId
      End Get
      Set(ByVal Value As Guid)
         _PointId = Value
      End Set
   End Property
   Public Property LogId() As Guid
      Get
         Return _LogId
      End Get
      Set(ByVal Value As Guid)
         _LogId = Value
      End Set
   End Property
   Public Property LogGroup() As String
      Get
         Return _LogGroup
      End Get
      Set(ByVal Value As String)
         _LogGroup = Value
      End Set
   End Property
   Public Property Log() As String
      Get
         Return _Log
      End Get
      Set(ByVal Value As String)
         _Log = Value
      End Set
   End Property
   Public Property LogType() As String
      Get
         Return _LogType
      End Get
      Set(ByVal Value As String)
         _LogType = Value
      End Set
   End Property
   Public Property DepthUnit() As String
      Get
         Return _DepthUnit
      End Get
      Set(ByVal Value As String)
         _DepthUnit = Value
      End Set
   End Property
   Public Property Unit() As String
      Get
         Return _Unit
      End Get
      Set(ByVal Value As String)
         _Unit = Value
      End Set
   End Property
   Public Property Direction() As String
      Get
         Return _Direction
      End Get
      Set(ByVal Value As String)
         _Direction = Value
      End Set
   End Property
   Public Property Probe() As String
      Get
         Return _Probe
      End Get
      Set(ByVal Value As String)
         _Probe = Value
      End Set
   End Property
   Public Property Casing() As String
      Get
         Return _Casing
      End Get
      Set(ByVal Value As String)
         _Casing = Value
      End Set
   End Property
   Public Property Reference() As String
      Get
         Return _Reference
      End Get
      Set(ByVal Value As String)
         _Reference = Value
      End Set
   End Property
   Public Property ReferenceLevel() As Single
      Get
         Return _ReferenceLevel
      End Get
      Set(ByVal Value As Single)
         _ReferenceLevel = Value
      End Set
   End Property
   Public Property Filename() As String
      Get
         Return _Filename
      End Get
      Set(ByVal Value As String)
         _Filename = Value
      End Set
   End Property
   Public Property LogDate() As Date
      Get
         Return _LogDate
      End Get
      Set(ByVal Value As Date)
         _LogDate = Value
      End Set
   End Property
   Public Property LogCompany() As String
      Get
         Return _LogCompany
      End Get
      Set(ByVal Value As String)
         _LogCompany = Value
      End Set
   End Property
   Public Property LogInitials() As String
      Get
         Return _LogInitials
      End Get
      Set(ByVal Value As String)
         _LogInitials = Value
      End Set
   End Property
   Public Property Caption() As String
      Get
         Return _Caption
      End Get
      Set(ByVal Value As String)
         _Caption = Value
      End Set
   End Property
   Public Property Description1() As String
      Get
         Return _Description1
      End Get
      Set(ByVal Value As String)
         _Description1 = Value
      End Set
   End Property
   Public Property Description2() As String
      Get
         Return _Description2
      End Get
      Set(ByVal Value As String)
         _Description2 = Value
      End Set
   End Property
   Public Property Description3() As String
      Get
         Return _Description3
      End Get
      Set(ByVal Value As String)
         _Description3 = Value
      End Set
   End Property
   Public Property Column() As Integer
      Get
         Return _Column
      End Get
      Set(ByVal Value As Integer)
         _Column = Value
      End Set
   End Property
   Public Property Sequence() As Integer
      Get
         Return _Sequence
      End Get
      Set(ByVal Value As Integer)
         _Sequence = Value
      End Set
   End Property
   Public Property CurveTypeId() As Integer
      Get
         Return _CurveTypeId
      End Get
      Set(ByVal Value As Integer)
         _CurveTypeId = Value
      End Set
   End Property
   Public Property StartValue() As Single
      Get
         Return _StartValue
      End Get
      Set(ByVal Value As Single)
         _StartValue = Value
      End Set
   End Property
   Public Property EndValue() As Single
      Get
         Return _EndValue
      End Get
      Set(ByVal Value As Single)
         _EndValue = Value
      End Set
   End Property
   Public Property LogarithmicScale() As Boolean
      Get
         Return _LogarithmicScale
      End Get
      Set(ByVal Value As Boolean)
         _LogarithmicScale = Value
      End Set
   End Property
   Public Property LimitType() As String
      Get
         Return _LimitType
      End Get
      Set(ByVal Value As String)
         _LimitType = Value
      End Set
   End Property
   Public Property Limit() As Single
      Get
         Return _Limit
      End Get
      Set(ByVal Value As Single)
         _Limit = Value
      End Set
   End Property
   Public Property LineColor() As Long
      Get
         Return _LineColor
      End Get
      Set(ByVal Value As Long)
         _LineColor = Value
      End Set
   End Property
   Public Property FillColor() As Long
      Get
         Return _FillColor
      End Get
      Set(ByVal Value As Long)
         _FillColor = Value
      End Set
   End Property
   Public Property LimitColor() As Long
      Get
         Return _LimitColor
      End Get
      Set(ByVal Value As Long)
         _LimitColor = Value
      End Set
   End Property
   Public Property Interval() As Single
      Get
         Return _Interval
      End Get
      Set(ByVal Value As Single)
         _Interval = Value
      End Set
   End Property
   Public Property Factor() As Single
      Get
         Return _Factor
      End Get
      Set(ByVal Value As Single)
         _Factor = Value
      End Set
   End Property
   Public Property Active() As Boolean
      Get
         Return _Active
      End Get
      Set(ByVal Value As Boolean)
         _Active = Value
      End Set
   End Property
   Public Property DataSourceId() As Guid
      Get
         Return _DataSourceId
      End Get
      Set(ByVal Value As Guid)
         _DataSourceId = Value
      End Set
   End Property

   ''' <summary>
   ''' Project is copied from Point.Project in both constructors, so it always refers to the Project
   ''' of the Point this log was built for.
   ''' </summary>
   Public Project As Project
   Public Point As Point
   ''' <summary>
   ''' Filled by Load from the "GLogGLogValues" child rows and rebuilt by Copy; the lists start
   ''' empty, so a GLog built on a brand-new row has no children until Copy or other code adds them.
   ''' </summary>
   Public GLogValues As New List(Of GLogValue)
   Public GLogFeatures As New List(Of GLogFeature)
   ''' <summary>
   ''' Creates a new log under Point. The steps run in a fixed order: a new row is made from
   ''' GLogsDataTab, Load reads it so every property gets its nz default, the keys are set,
   ''' UpdateRow writes all properties back, and only then is the row added to the table, so it
   ''' enters the table with its PointId and a freshly generated LogId already filled in.
   ''' </summary>
   Public Sub New(ByVal Point As Point)
      Try

         Me.Point = Point
         Me.Project = Me.Point.Project
         Me.DataRow = Me.Point.PointDataSet.GLogsDataTab.NewRow

         ' Reading the new, still unfilled row gives each property the default passed to nz, for
         ' example -999 for Column and an empty string for Caption, and UpdateRow then writes
         ' those same defaults into the row.
         Load(Me.DataRow)

         PointId = Point.PointId
         ' A new Guid on every call, so two GLogs created for the same Point get different LogIds.
         LogId = System.Guid.NewGuid

         Me.UpdateRow()

         ' The row is added only after UpdateRow; if an exception occurs earlier, the catch shows
         ' it and the row is never added to GLogsDataTab.
         Me.Point.PointDataSet.GLogsDataTab.Rows.Add(Me.DataRow)

      Catch ex As Exception
         MsgBox(ex.ToString)
      End Try
   End Sub
   ''' <summary>
   ''' Wraps a row that already exists in the data set; nothing is written back and the row is not
   ''' added again, so the caller owns where the row lives.
   ''' </summary>
   Public Sub New(ByVal Point As Point, ByVal DataRow As System.Data.DataRow)
      Try

         Me.Point = Point
         Me.Project = Me.Point.Project
         Me.DataRow = DataRow

         Load(Me.DataRow)

      Catch ex As Exception
         MsgBox(ex.ToString)
      End Try
   End Sub
   ''' <summary>
   ''' Reads each column through nz with a per-type default as the second argument: Guid.Empty for
   ''' keys, an empty string for text, -999 for numbers, 1/1/1900 for LogDate and False for the two
   ''' Boolean columns. After the scalar columns it appends a GLogValue or GLogFeature for each
   ''' child row found through the data set relations.
   ''' </summary>
   Private Overloads Sub Load(ByVal DataRow As System.Data.DataRow)
      Dim Caller As String = ""
      Try

         PointId = Utilities.Strings.nz(DataRow("PointId"), System.Guid.Empty)
         LogId = Utilities.Strings.nz(DataRow("LogId"), System.Guid.Empty)

         LogGroup = Utilities.Strings.nz(DataRow("LogGroup"), "")
         Log = Utilities.Strings.nz(DataRow("Log"), "")
         LogType = Utilities.Strings.nz(DataRow("LogType"), "")
         DepthUnit = Utilities.Strings.nz(DataRow("DepthUnit"), "")
         Unit = Utilities.Strings.nz(DataRow("Unit"), "")
         Direction = Utilities.Strings.nz(DataRow("Direction"), "")
         Probe = Utilities.Strings.nz(DataRow("Probe"), "")
         ' Written with Me. here and in UpdateRow; the other properties are set without it.
         Me.Casing = Utilities.Strings.nz(DataRow("Casing"), "")
         Reference = Utilities.Strings.nz(DataRow("Reference"), "")
         ' The same -999 default is used for Single, Integer and Long columns alike, so a column
         ' read as -999 cannot be told apart from one stored as -999.
         ReferenceLevel = Utilities.Strings.nz(DataRow("ReferenceLevel"), -999)
         Filename = Utilities.Strings.nz(DataRow("Filename"), "")
         LogDate = Utilities.Strings.nz(DataRow("LogDate"), #1/1/1900#)
         LogCompany = Utilities.Strings.nz(DataRow("LogCompany"), "")
         LogInitials = Utilities.Strings.nz(DataRow("LogInitials"), "")
         Caption = Utilities.Strings.nz(DataRow("Caption"), "")
         Description1 = Utilities.Strings.nz(DataRow("Description1"), "")
         Description2 = Utilities.Strings.nz(DataRow("Description2"), "")
         Description3 = Utilities.Strings.nz(DataRow("Description3"), "")
         Column = Utilities.Strings.nz(DataRow("Column"), -999)
         Sequence = Utilities.Strings.nz(DataRow("Sequence"), -999)
         CurveTypeId = Utilities.Strings.nz(DataRow("CurveTypeId"), -999)
         StartValue = Utilities.Strings.nz(DataRow("StartValue"), -999)
         EndValue = Utilities.Strings.nz(DataRow("EndValue"), -999)
         LogarithmicScale = Utilities.Strings.nz(DataRow("LogarithmicScale"), False)
         LimitType = Utilities.Strings.nz(DataRow("LimitType"), "")
         Limit = Utilities.Strings.nz(DataRow("Limit"), -999)
         LineColor = Utilities.Strings.nz(DataRow("LineColor"), -999)
         FillColor = Utilities.Strings.nz(DataRow("FillColor"), -999)
         LimitColor = Utilities.Strings.nz(DataRow("LimitColor"), -999)
         Interval = Utilities.Strings.nz(DataRow("Interval"), -999)
         Factor = Utilities.Strings.nz(DataRow("Factor"), -999)
         Active = Utilities.Strings.nz(DataRow("Active"), False)
         DataSourceId = Utilities.Strings.nz(DataRow("DataSourceId"), System.Guid.Empty)

         ' Child rows are read only when the child table exists in PointDataSet; otherwise
         ' GLogValues stays as it is. Each child object is given Me as its parent.
         If Not IsNothing(Me.Point.PointDataSet.GLogValuesDataTab) Then
            ' GetChildRows uses the relation named "GLogGLogValues", so that relation must exist
            ' in the data set for this loop to run.
            For Each ChildRow As System.Data.DataRow In DataRow.GetChildRows("GLogGLogValues")
               GLogValues.Add(New GLogValue(Me, ChildRow))
            Next
         End If

         If Not IsNothing(Me.Point.PointDataSet.GLogFeaturesDataTab) Then
            ' Same pattern for features through the "GLogGLogFeatures" relation, guarded by
            ' GLogFeaturesDataTab instead.
            For Each ChildRow As System.Data.DataRow In DataRow.GetChildRows("GLogGLogFeatures")
               GLogFeatures.Add(New GLogFeature(Me, ChildRow))
            Next
         End If

      Catch ex As Exception
         MsgBox(ex.ToString)
      End Try
   End Sub

   ''' <summary>
   ''' Writes every property back into Me.DataRow, mirroring Load column for column with the same
   ''' defaults passed to nulv. It must be called after property changes for them to appear in the
   ''' row; the child lists are not touched here.
   ''' </summary>
   Public Overloads Sub UpdateRow()
      Dim Caller As String = ""
      Try

         Me.DataRow("PointId") = Utilities.Strings.nulv(PointId, System.Guid.Empty)
         Me.DataRow("LogId") = Utilities.Strings.nulv(LogId, System.Guid.Empty)

         Me.DataRow("LogGroup") = Utilities.Strings.nulv(LogGroup, "")
         Me.DataRow("Log") = Utilities.Strings.nulv(Log, "")
         Me.DataRow("LogType") = Utilities.Strings.nulv(LogType, "")
         Me.DataRow("DepthUnit") = Utilities.Strings.nulv(DepthUnit, "")
         Me.DataRow("Unit") = Utilities.Strings.nulv(Unit, "")
         Me.DataRow("Direction") = Utilities.Strings.nulv(Direction, "")
         Me.DataRow("Probe") = Utilities.Strings.nulv(Probe, "")
         Me.DataRow("Casing") = Utilities.Strings.nulv(Me.Casing, "")
         Me.DataRow("Reference") = Utilities.Strings.nulv(Reference, "")
         Me.DataRow("ReferenceLevel") = Utilities.Strings.nulv(ReferenceLevel, -999)
         Me.DataRow("Filename") = Utilities.Strings.nulv(Filename, "")
         Me.DataRow("LogDate") = Utilities.Strings.nulv(LogDate, #1/1/1900#)
         Me.DataRow("LogCompany") = Utilities.Strings.nulv(LogCompany, "")
         Me.DataRow("LogInitials") = Utilities.Strings.nulv(LogInitials, "")
         Me.DataRow("Caption") = Utilities.Strings.nulv(Caption, "")
         Me.DataRow("Description1") = Utilities.Strings.nulv(Description1, "")
         Me.DataRow("Description2") = Utilities.Strings.nulv(Description2, "")
         Me.DataRow("Description3") = Utilities.Strings.nulv(Description3, "")
         Me.DataRow("Column") = Utilities.Strings.nulv(Column, -999)
         Me.DataRow("Sequence") = Utilities.Strings.nulv(Sequence, -999)
         Me.DataRow("CurveTypeId") = Utilities.Strings.nulv(CurveTypeId, -999)
         Me.DataRow("StartValue") = Utilities.Strings.nulv(StartValue, -999)
         Me.DataRow("EndValue") = Utilities.Strings.nulv(EndValue, -999)
         ' LogarithmicScale and Active are assigned directly, without nulv, unlike every other
         ' column.
         Me.DataRow("LogarithmicScale") = LogarithmicScale
         Me.DataRow("LimitType") = Utilities.Strings.nulv(LimitType, "")
         Me.DataRow("Limit") = Utilities.Strings.nulv(Limit, -999)
         Me.DataRow("LineColor") = Utilities.Strings.nulv(LineColor, -999)
         Me.DataRow("FillColor") = Utilities.Strings.nulv(FillColor, -999)
         Me.DataRow("LimitColor") = Utilities.Strings.nulv(LimitColor, -999)
         Me.DataRow("Interval") = Utilities.Strings.nulv(Interval, -999)
         Me.DataRow("Factor") = Utilities.Strings.nulv(Factor, -999)
         Me.DataRow("Active") = Active
         Me.DataRow("DataSourceId") = Utilities.Strings.nulv(DataSourceId, System.Guid.Empty)

      Catch ex As Exception
         MsgBox(ex.ToString)
      End Try
   End Sub

   ''' <summary>
   ''' Replaces this log's content with that of GLog: the source row is copied into Me.DataRow with
   ''' OverwriteIfNull passed through, Load re-reads the row, and the child lists are rebuilt as new
   ''' copies of the source's children. With KeepKey True, the PointId and LogId held before the
   ''' copy are restored afterwards, so a log of point A copied into this log of point B keeps B's
   ''' PointId and this log's own LogId.
   ''' </summary>
   Public Overloads Sub Copy(ByVal GLog As GLog, Optional ByVal OverwriteIfNull As Boolean = False, Optional ByVal KeepKey As Boolean = False)

      Try

         ' The keys are saved before CopyDataRow and Load can overwrite them; they are used only
         ' when KeepKey is True.
         Dim SavedPointId As Guid = PointId
         Dim SavedLogId As Guid = LogId

         dbMisc.CopyDataRow(GLog.DataRow, Me.DataRow, OverwriteIfNull)
         ' Load refreshes every property from the just-copied row, so the properties match the row
         ' before the children are rebuilt.
         Load(Me.DataRow)

         ' GLogValues
         For Each GLogValue As GLogValue In GLogValues
            ' Each existing child deletes its own row before the list is cleared, so only the new
            ' copies remain in GLogValues afterwards.
            GLogValue.Delete()
         Next
         GLogValues.Clear()
         For Each GLog_GLogValue As GLogValue In GLog.GLogValues
            ' Each copy is a new GLogValue parented on Me and then filled from the source child,
            ' so the source GLog's children are left unchanged.
            Dim GLogValue As New GLogValue(Me)
            GLogValue.Copy(GLog_GLogValue, False, False)
            GLogValues.Add(GLogValue)
         Next

         ' GLogFeatures
         For Each GLogFeature As GLogFeature In GLogFeatures
            ' Features are replaced the same way as values: delete each existing one, clear the
            ' list, then add fresh copies of the source's features.
            GLogFeature.Delete()
         Next
         GLogFeatures.Clear()
         For Each GLog_GLogFeature As GLogFeature In GLog.GLogFeatures
            Dim GLogFeature As New GLogFeature(Me)
            GLogFeature.Copy(GLog_GLogFeature, False, False)
            GLogFeatures.Add(GLogFeature)
         Next

         ' Restoring the keys happens after the children are rebuilt, and only the two key columns
         ' are rewritten through UpdateRowKeys rather than the whole row.
         If KeepKey Then
            PointId = SavedPointId
            LogId = SavedLogId
            UpdateRowKeys()
         End If

      Catch ex As Exception
         MsgBox(ex.ToString)
      End Try

   End Sub

   ''' <summary>
   ''' Updates the DataSourceId property and its row column together, so the change reaches the row
   ''' without a full UpdateRow call.
   ''' </summary>
   Public Overloads Sub SetDataSource(ByVal DataSourceId As Guid)
      Try

         Me.DataSourceId = DataSourceId
         Me.DataRow("DataSourceId") = DataSourceId

      Catch ex As Exception
         MsgBox(ex.ToString)
      End Try
   End Sub

   ''' <summary>
   ''' Writes only PointId and LogId into the row, with the same nulv defaults as UpdateRow; Copy
   ''' uses it to put the restored keys back.
   ''' </summary>
   Public Overloads Sub UpdateRowKeys()
      Try

         Me.DataRow("PointId") = Utilities.Strings.nulv(PointId, System.Guid.Empty)
         Me.DataRow("LogId") = Utilities.Strings.nulv(LogId, System.Guid.Empty)

      Catch ex As Exception
         MsgBox(ex.ToString)
      End Try
   End Sub

   ''' <summary>
   ''' Calls DataRow.Delete on this log's row only; the GLogValues and GLogFeatures lists and their
   ''' rows are not touched here.
   ''' </summary>
   Public Overloads Sub Delete()
      Try

         Me.DataRow.Delete()

      Catch ex As Exception
         MsgBox(ex.ToString)
      End Try
   End Sub
End Class
