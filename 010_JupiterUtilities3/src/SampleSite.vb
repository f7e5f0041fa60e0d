' Mirrors one row of a SampleSite DataTable as an object with one property per column, and
' converts that row into a PCJupiterXLProd.samplesite. A constructor stores the DataRow, then Load
' copies each column into the properties with a fallback value and builds the air, soil and water
' child objects from the row's data relations. Property edits stay on the object until UpdateRow
' writes them back into the same DataRow. JupiterObj reads that DataRow directly, so UpdateRow
' must run first for edits to show in its result. The shared Find functions return predicates for
' searching lists of sites.
Imports Utilities.Strings

Public Class SampleSite
    Inherits JupiterObject

    ''' <summary>
    ''' The backing fields are Public, so code can change them without going through the properties;
    ''' both routes reach the same storage that UpdateRow reads.
    ''' </summary>
    Public _MUNICIPALITYNO2007 As Long
    Public _GUID As Guid
    Public _SAMPLESITEID As Long
    Public _SAMPLESITENAME As String
    Public _SAMPLESITEADDRESS As String
    Public _SAMPLESITEPOSTALCODE As Long
    Public _XUTM As Double
    Public _YUTM As Double
    Public _UTMZONE As Long
    Public _DATUM As String
    Public _ELEVATION As Double
    Public _VERTICAREF As String
    Public _ELEVAMETHO As String
    Public _XUTM32EUREF89 As Double
    Public _YUTM32EUREF89 As Double
    Public _REMARK As String
    Public _DATAOWNER As String
    Public _INSERTDATE As Date
    Public _UPDATEDATE As Date
    Public _INSERTUSER As String
    Public _UPDATEUSER As String


    Public JupiterList As JupiterList
    ''' <summary>
    ''' Set by the two constructors that take a dataset; the Guid constructor relies on it to reach
    ''' SampleSiteDataTab when it creates and adds a new row.
    ''' </summary>
    Public JupiterDataSet As JupiterDataSet
    Public LocalitySampleSite As LocalitySampleSite

    ''' <summary>
    ''' Each list starts empty per instance and is filled by Load from the row's child relations.
    ''' Load is called only from constructors, so each list is filled once per object.
    ''' </summary>
    Public POIAirSamples As New List(Of POIAirSample)
    Public POISoilSamples As New List(Of POISoilSample)
    Public POIWaterSamples As New List(Of POIWaterSample)

    Public Property MUNICIPALITYNO2007() As Long
        Get
            Return _MUNICIPALITYNO2007
        End Get
        Set(value As Long)
            _MUNICIPALITYNO2007 = value
        End Set
    End Property

    Public Property [GUID] As Guid
        Get
            Return Me._GUID
        End Get
        Set(value As Guid)
            Me._GUID = value
        End Set
    End Property

    Public Property SAMPLESITEID() As Long
        Get
            Return _SAMPLESITEID
        End Get
        Set(value As Long)
            _SAMPLESITEID = value
        End Set
    End Property

    Public Property SAMPLESITENAME() As String
        Get
            Return _SAMPLESITENAME
        End Get
        Set(value As String)
            _SAMPLESITENAME = value
        End Set
    End Property

    Public Property SAMPLESITEADDRESS() As String
        Get
            Return _SAMPLESITEADDRESS
        End Get
        Set(value As String)
            _SAMPLESITEADDRESS = value
        End Set
    End Property

    Public Property SAMPLESITEPOSTALCODE() As Long
        Get
            Return _SAMPLESITEPOSTALCODE
        End Get
        Set(value As Long)
            _SAMPLESITEPOSTALCODE = value
        End Set
    End Property

    Public Property XUTM() As Double
        Get
            Return _XUTM
        End Get
        Set(value As Double)
            _XUTM = value
        End Set
    End Property

    Public Property YUTM() As Double
        Get
            Return _YUTM
        End Get
        Set(value As Double)
            _YUTM = value
        End Set
    End Property

    Public Property UTMZONE() As Long
        Get
            Return _UTMZONE
        End Get
        Set(value As Long)
            _UTMZONE = value
        End Set
    End Property

    Public Property DATUM() As String
        Get
            Return _DATUM
        End Get
        Set(value As String)
            _DATUM = value
        End Set
    End Property

    Public Property ELEVATION() As Double
        Get
            Return _ELEVATION
        End Get
        Set(value As Double)
            _ELEVATION = value
        End Set
    End Property

    Public Property VERTICAREF() As String
        Get
            Return _VERTICAREF
        End Get
        Set(value As String)
            _VERTICAREF = value
        End Set
    End Property

    Public Property ELEVAMETHO() As String
        Get
            Return _ELEVAMETHO
        End Get
        Set(value As String)
            _ELEVAMETHO = value
        End Set
    End Property

    Public Property XUTM32EUREF89() As Double
        Get
            Return _XUTM32EUREF89
        End Get
        Set(value As Double)
            _XUTM32EUREF89 = value
        End Set
    End Property

    Public Property YUTM32EUREF89() As Double
        Get
            Return _YUTM32EUREF89
        End Get
        Set(value As Double)
            _YUTM32EUREF89 = value
        End Set
    End Property

    Public Property REMARK() As String
        Get
            Return _REMARK
        End Get
        Set(value As String)
            _REMARK = value
        End Set
    End Property

    Public Property DATAOWNER() As String
        Get
            Return _DATAOWNER
        End Get
        Set(value As String)
            _DATAOWNER = value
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
    ''' Leaves DataRow unassigned, so UpdateRow and JupiterObj, which both read DataRow, need a row
    ''' assigned before they are called.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Sub New(ByVal DataRow As DataRow)
        ' DataRow is stored before Load so that a later UpdateRow writes into the same row that
        ' was read. Any exception is shown in a message box and swallowed, so construction never
        ' throws, but the object may be only partly filled.
        Try
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    Public Sub New(ByVal JupiterDataSet As JupiterDataSet, ByVal DataRow As DataRow)
        ' Same as the row-only constructor, but it also keeps the dataset so that code can later
        ' reach the dataset's tables from this object.
        Try
            Me.JupiterDataSet = JupiterDataSet
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Create a new Object and add the associated datarow to the table
    ''' </summary>
    ''' <param name="JupiterDataSet"></param>
    Public Sub New(ByVal JupiterDataSet As JupiterDataSet, ByVal JupiterGuid As Guid)
        ' The order of steps matters. LoadEmpty runs before SampleSiteDataTab is used. Load then
        ' reads the new, still detached row, so the properties take their fallbacks unless the
        ' columns have defaults. The given Guid then replaces the loaded one. UpdateRow copies
        ' every property into the row, and only after that is the row added to the table, so it
        ' enters the table already filled.
        Try
            Me.JupiterDataSet = JupiterDataSet
            Me.JupiterDataSet.LoadEmpty("SampleSite")
            DataRow = Me.JupiterDataSet.SampleSiteDataTab.NewRow
            Load(DataRow)
            GUID = JupiterGuid
            UpdateRow()
            Me.JupiterDataSet.SampleSiteDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub Load(ByVal DataRow As DataRow)
        Dim strTrace As String = ""
        Try
            ' Each column is read with a fallback chosen by type: -999 for numbers, an empty
            ' string for text, System.Guid.Empty for GUID and #1/1/1900# for dates. The same pairs
            ' appear in UpdateRow, so a column added here must also be added there.
            Me.MUNICIPALITYNO2007 = nz(DataRow.Item("MUNICIPALITYNO2007"), -999)
            Me.GUID = ngz(DataRow.Item("GUID"), System.Guid.Empty)
            Me.SAMPLESITEID = nz(DataRow.Item("SAMPLESITEID"), -999)
            Me.SAMPLESITENAME = nz(DataRow.Item("SAMPLESITENAME"), "")
            Me.SAMPLESITEADDRESS = nz(DataRow.Item("SAMPLESITEADDRESS"), "")
            Me.SAMPLESITEPOSTALCODE = nz(DataRow.Item("SAMPLESITEPOSTALCODE"), -999)
            Me.XUTM = nz(DataRow.Item("XUTM"), -999)
            Me.YUTM = nz(DataRow.Item("YUTM"), -999)
            Me.UTMZONE = nz(DataRow.Item("UTMZONE"), -999)
            Me.DATUM = nz(DataRow.Item("DATUM"), "")
            Me.ELEVATION = nz(DataRow.Item("ELEVATION"), -999)
            Me.VERTICAREF = nz(DataRow.Item("VERTICAREF"), "")
            Me.ELEVAMETHO = nz(DataRow.Item("ELEVAMETHO"), "")
            Me.XUTM32EUREF89 = nz(DataRow.Item("XUTM32EUREF89"), -999)
            Me.YUTM32EUREF89 = nz(DataRow.Item("YUTM32EUREF89"), -999)
            Me.REMARK = nz(DataRow.Item("REMARK"), "")
            Me.DATAOWNER = nz(DataRow.Item("DATAOWNER"), "")
            ' VB date literals are always month/day/year whatever the locale, so #1/1/1900# is 1
            ' January 1900.
            Me.INSERTDATE = nz(DataRow.Item("INSERTDATE"), #1/1/1900#)
            Me.UPDATEDATE = nz(DataRow.Item("UPDATEDATE"), #1/1/1900#)
            Me.INSERTUSER = nz(DataRow.Item("INSERTUSER"), "")
            Me.UPDATEUSER = nz(DataRow.Item("UPDATEUSER"), "")

            'Ophaling van alle childrows

            'POIAirSamples
            For Each row As DataRow In DataRow.GetChildRows("POIAirSamples")
                ' GetChildRows throws ArgumentException if the dataset has no relation by this
                ' name. The Catch below then skips the remaining child lists, but the scalar
                ' properties above are already set. Each child receives Me as its parent.
                POIAirSamples.Add(New POIAirSample(Me, row))
            Next

            'POISoilSamples
            For Each row As DataRow In DataRow.GetChildRows("POISoilSamples")
                POISoilSamples.Add(New POISoilSample(Me, row))
            Next

            'POIWaterSamples
            For Each row As DataRow In DataRow.GetChildRows("POIWaterSamples")
                POIWaterSamples.Add(New POIWaterSample(Me, row))
            Next


        Catch ex As Exception
            ' Failures are reported and swallowed. Properties assigned before the failing step
            ' keep their new values, and later ones keep whatever they held before.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes all 21 properties back into DataRow in the same order and with the same fallbacks as
    ''' Load, so Load followed by UpdateRow stays symmetric. This is the only shown step that moves
    ''' property edits into the row.
    ''' </summary>
    Public Sub UpdateRow()
        Dim strTrace As String = ""
        Try
            DataRow.Item("MUNICIPALITYNO2007") = nulv(MUNICIPALITYNO2007, -999)
            DataRow.Item("GUID") = nulv(GUID, System.Guid.Empty)
            DataRow.Item("SAMPLESITEID") = nulv(SAMPLESITEID, -999)
            DataRow.Item("SAMPLESITENAME") = nulv(SAMPLESITENAME, "")
            DataRow.Item("SAMPLESITEADDRESS") = nulv(SAMPLESITEADDRESS, "")
            DataRow.Item("SAMPLESITEPOSTALCODE") = nulv(SAMPLESITEPOSTALCODE, -999)
            DataRow.Item("XUTM") = nulv(XUTM, -999)
            DataRow.Item("YUTM") = nulv(YUTM, -999)
            DataRow.Item("UTMZONE") = nulv(UTMZONE, -999)
            DataRow.Item("DATUM") = nulv(DATUM, "")
            DataRow.Item("ELEVATION") = nulv(ELEVATION, -999)
            DataRow.Item("VERTICAREF") = nulv(VERTICAREF, "")
            DataRow.Item("ELEVAMETHO") = nulv(ELEVAMETHO, "")
            DataRow.Item("XUTM32EUREF89") = nulv(XUTM32EUREF89, -999)
            DataRow.Item("YUTM32EUREF89") = nulv(YUTM32EUREF89, -999)
            DataRow.Item("REMARK") = nulv(REMARK, "")
            DataRow.Item("DATAOWNER") = nulv(DATAOWNER, "")
            DataRow.Item("INSERTDATE") = nulv(INSERTDATE, #1/1/1900#)
            DataRow.Item("UPDATEDATE") = nulv(UPDATEDATE, #1/1/1900#)
            DataRow.Item("INSERTUSER") = nulv(INSERTUSER, "")
            DataRow.Item("UPDATEUSER") = nulv(UPDATEUSER, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the export object from DataRow, not from the properties. A column is copied only when
    ''' the table has it and its value is not DBNull; otherwise the member keeps its type default.
    ''' </summary>
    Public Function JupiterObj() As PCJupiterXLProd.samplesite
        ' Read outside the Try block, so a missing DataRow throws to the caller instead of
        ' returning Nothing.
        Dim DataTable As DataTable = DataRow.Table
        Dim JObj = New PCJupiterXLProd.samplesite
        Try
            If DataTable.Columns.Contains("MUNICIPALITYNO2007") _
                AndAlso Not IsDBNull(DataRow.Item("MUNICIPALITYNO2007")) _
                    Then JObj.municipalityno2007 = CLng(DataRow.Item("MUNICIPALITYNO2007"))
            If DataTable.Columns.Contains("GUID") _
                AndAlso Not IsDBNull(DataRow.Item("GUID")) _
                    Then JObj.guid = DataRow.Item("GUID").ToString
            If DataTable.Columns.Contains("SAMPLESITEID") _
                AndAlso Not IsDBNull(DataRow.Item("SAMPLESITEID")) _
                    Then
                JObj.samplesiteid = CLng(DataRow.Item("SAMPLESITEID"))
                JObj.samplesiteidSpecified = True
            End If
            If DataTable.Columns.Contains("SAMPLESITENAME") _
                AndAlso Not IsDBNull(DataRow.Item("SAMPLESITENAME")) _
                    Then JObj.samplesitename = Trim(DataRow.Item("SAMPLESITENAME"))
            If DataTable.Columns.Contains("SAMPLESITEADDRESS") _
                AndAlso Not IsDBNull(DataRow.Item("SAMPLESITEADDRESS")) _
                    Then JObj.samplesiteaddress = Trim(DataRow.Item("SAMPLESITEADDRESS"))
            If DataTable.Columns.Contains("SAMPLESITEPOSTALCODE") _
                AndAlso Not IsDBNull(DataRow.Item("SAMPLESITEPOSTALCODE")) _
                    Then
                JObj.samplesitepostalcode = CLng(DataRow.Item("SAMPLESITEPOSTALCODE"))
                JObj.samplesitepostalcodeSpecified = True
            End If
            If DataTable.Columns.Contains("XUTM") _
                AndAlso Not IsDBNull(DataRow.Item("XUTM")) _
                    Then JObj.xutm = CDbl(DataRow.Item("XUTM"))
            If DataTable.Columns.Contains("YUTM") _
                AndAlso Not IsDBNull(DataRow.Item("YUTM")) _
                    Then JObj.yutm = CDbl(DataRow.Item("YUTM"))
            If DataTable.Columns.Contains("UTMZONE") _
                AndAlso Not IsDBNull(DataRow.Item("UTMZONE")) _
                    Then JObj.utmzone = CLng(DataRow.Item("UTMZONE"))
            If DataTable.Columns.Contains("DATUM") _
                AndAlso Not IsDBNull(DataRow.Item("DATUM")) _
                    Then JObj.datum = Trim(DataRow.Item("DATUM"))
            If DataTable.Columns.Contains("ELEVATION") _
                AndAlso Not IsDBNull(DataRow.Item("ELEVATION")) _
                    Then
                JObj.elevation = CDbl(DataRow.Item("ELEVATION"))
                JObj.elevationSpecified = True
            End If
            If DataTable.Columns.Contains("VERTICAREF") _
                AndAlso Not IsDBNull(DataRow.Item("VERTICAREF")) _
                    Then JObj.verticaref = Trim(DataRow.Item("VERTICAREF"))
            If DataTable.Columns.Contains("ELEVAMETHO") _
                AndAlso Not IsDBNull(DataRow.Item("ELEVAMETHO")) _
                    Then JObj.elevametho = Trim(DataRow.Item("ELEVAMETHO"))
            If DataTable.Columns.Contains("XUTM32EUREF89") _
                AndAlso Not IsDBNull(DataRow.Item("XUTM32EUREF89")) _
                    Then JObj.xutm32euref89 = CDbl(DataRow.Item("XUTM32EUREF89"))
            If DataTable.Columns.Contains("YUTM32EUREF89") _
                AndAlso Not IsDBNull(DataRow.Item("YUTM32EUREF89")) _
                    Then JObj.yutm32euref89 = CDbl(DataRow.Item("YUTM32EUREF89"))
            If DataTable.Columns.Contains("REMARK") _
                AndAlso Not IsDBNull(DataRow.Item("REMARK")) _
                    Then JObj.remark = DataRow.Item("REMARK")
            If DataTable.Columns.Contains("DATAOWNER") _
                AndAlso Not IsDBNull(DataRow.Item("DATAOWNER")) _
                    Then JObj.dataowner = Trim(DataRow.Item("DATAOWNER"))
            If DataTable.Columns.Contains("INSERTDATE") _
                AndAlso Not IsDBNull(DataRow.Item("INSERTDATE")) _
                    Then
                JObj.insertdate = CDate(DataRow.Item("INSERTDATE"))
                JObj.insertdateSpecified = True
            End If
            If DataTable.Columns.Contains("UPDATEDATE") _
                AndAlso Not IsDBNull(DataRow.Item("UPDATEDATE")) _
                    Then
                JObj.updatedate = CDate(DataRow.Item("UPDATEDATE"))
                JObj.updatedateSpecified = True
            End If
            If DataTable.Columns.Contains("INSERTUSER") _
                AndAlso Not IsDBNull(DataRow.Item("INSERTUSER")) _
                    Then JObj.insertuser = Trim(DataRow.Item("INSERTUSER"))
            If DataTable.Columns.Contains("UPDATEUSER") _
                AndAlso Not IsDBNull(DataRow.Item("UPDATEUSER")) _
                    Then JObj.updateuser = Trim(DataRow.Item("UPDATEUSER"))

            Return JObj
        Catch ex As Exception
            ' Unlike the other methods, this shows no message. Any failed conversion yields
            ' Nothing, for example CLng on a non-numeric SAMPLESITEID text, so callers must test
            ' the result before using it.
            Return Nothing
        End Try
    End Function

    Public Sub UpdateRow(ByVal JObj As PCJupiterXLProd.samplesite)
        Try

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The returned predicate captures SampleSiteId and fits List(Of SampleSite).Find, FindAll or
    ''' Exists.
    ''' </summary>
    Public Shared Function FindById(SampleSiteId As Long) As Predicate(Of SampleSite)
        Return Function(SampleSite) SampleSiteId = SampleSite.SAMPLESITEID
    End Function

    Public Shared Function FindByGuid(Guid As Guid) As Predicate(Of SampleSite)
        ' The comparison uses the loaded GUID property, so it sees the Guid a constructor assigned
        ' even before UpdateRow has written it into the row.
        Return Function(SampleSite) Guid = SampleSite.GUID
    End Function


    Public Shared Function FindByCoords(x As Double, y As Double) As Predicate(Of SampleSite)
        ' Matches on the XUTM32EUREF89 and YUTM32EUREF89 properties, not on XUTM and YUTM. Each
        ' axis must differ by strictly less than 0.6, which gives a square window rather than a
        ' circle. A site at (500000.0, 6200000.0) matches a query at (500000.5, 6200000.5), but
        ' not one at (500000.7, 6200000.0).
        Return Function(SampleSite) Math.Abs(SampleSite.XUTM32EUREF89 - x) < 0.6 AndAlso Math.Abs(SampleSite.YUTM32EUREF89 - y) < 0.6
    End Function

End Class
