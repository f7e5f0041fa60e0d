' Keeps one row of the map's group table in step with an editable MapGroup object, and builds the
' group's map layers, including those read from a WMS service. Load copies the row's columns into
' the properties and turns its "MapLayers" child rows into MapLayer objects. UpdateRow copies the
' properties back, and Save then persists the whole data set, so edits reach storage only in that
' order. The constructors either wrap an existing row or create, fill and add a new one. LoadLayer
' and GetCapabilities build layer entries from a WMS server, Zoom fits the view to the visible
' layers, and most errors surface as a MsgBox instead of propagating.
Option Compare Text
Imports MetaDataUtilities2
Imports LegendUtilities
Imports SharpMap.Layers
Imports System.Drawing
Imports System.Environment
Imports System.IO
Imports System.Net
Imports Utilities
Imports GeoAPI

''' <summary>
''' Option Compare Text makes every plain string comparison in this class case-insensitive,
''' including FindByGroupName, the Select Case on query keys and the XML element name tests.
''' </summary>
Public Class MapGroup

    ''' <summary>
    ''' These underscore fields back the properties below and are public too. Neither path touches
    ''' DataRow, so a change reaches the row only when UpdateRow runs.
    ''' </summary>
    Public _MapId As Guid
    Public _GroupId As Guid
    Public _Sequence As Integer
    Public _GroupName As String
    Public _Description As String
    Public _Url As String
    Public _BackGround As Boolean
    Public _Template As Boolean
    Public _Visible As Boolean
    Public _Hidden As Boolean
    Public _DBId As Guid
    Public _Connect As String
    Public _DisplayLegend As Boolean
    ''' <summary>
    ''' Stored in the row as the string produced by SetFont and read back through GetFont.
    ''' </summary>
    Public _LegendFont As Font
    ''' <summary>
    ''' Stored in the row as an ARGB integer.
    ''' </summary>
    Public _LegendForeColor As Color
    ''' <summary>
    ''' Load fills this with nine entries, indexes 1 to 9, read from the row. The new-row
    ''' constructors never call Load, so for them it stays empty and UpdateRow writes no parameter
    ''' columns.
    ''' </summary>
    Public Parameters As New List(Of metaParameter)
    ''' <summary>
    ''' Resolved in Load by matching DBId against Map.DBList. List.Find returns Nothing when no
    ''' entry matches.
    ''' </summary>
    Public DB As DB
    Public DataRow As DataRow
    Public Map As Map
    ''' <summary>
    ''' Layers that belong to this group. Load adds each one here and also to Map.MapLayers.
    ''' </summary>
    Public MapLayers As New List(Of MapLayer)
    Public Property MapId As Guid
        Get
            Return _MapId
        End Get
        Set(value As Guid)
            _MapId = value
        End Set
    End Property
    Public Property GroupId As Guid
        Get
            Return _GroupId
        End Get
        Set(value As Guid)
            _GroupId = value
        End Set
    End Property
    Public Property Sequence As Integer
        Get
            Return _Sequence
        End Get
        Set(value As Integer)
            _Sequence = value
        End Set
    End Property
    Public Property GroupName As String
        Get
            Return _GroupName
        End Get
        Set(value As String)
            _GroupName = value
        End Set
    End Property
    ''' <summary>
    ''' Only one suffix is applied, in the order Background, Template, Hidden. For example, a group
    ''' named "Roads" with Background and Hidden both True yields "Roads - BackGround".
    ''' </summary>
    Public ReadOnly Property GroupNameList As String
        Get
            If _BackGround = True Then
                Return _GroupName & " - BackGround"
            ElseIf _Template = True Then
                Return _GroupName & " - Template"
            ElseIf _Hidden = True Then
                Return _GroupName & " - Hidden"
            Else
                Return _GroupName
            End If
        End Get
    End Property
    Public Property Description As String
        Get
            Return _Description
        End Get
        Set(value As String)
            _Description = value
        End Set
    End Property
    Public Property Url As String
        Get
            Return _Url
        End Get
        Set(value As String)
            _Url = value
        End Set
    End Property
    Public Property Background As Boolean
        Get
            Return _BackGround
        End Get
        Set(value As Boolean)
            _BackGround = value
        End Set
    End Property
    Public Property Template As Boolean
        Get
            Return _Template
        End Get
        Set(value As Boolean)
            _Template = value
        End Set
    End Property
    Public Property Visible As Boolean
        Get
            Return _Visible
        End Get
        Set(value As Boolean)
            _Visible = value
        End Set
    End Property
    Public Property Hidden As Boolean
        Get
            Return _Hidden
        End Get
        Set(value As Boolean)
            _Hidden = value
        End Set
    End Property

    Public Property DBId As Guid
        Get
            Return _DBId
        End Get
        Set(value As Guid)
            _DBId = value
        End Set
    End Property

    Public Property Connect As String
        Get
            Return _Connect
        End Get
        Set(value As String)
            _Connect = value
        End Set
    End Property
    Public Property DisplayLegend As Boolean
        Get
            Return _DisplayLegend
        End Get
        Set(value As Boolean)
            _DisplayLegend = value
        End Set
    End Property

    Public Property LegendFont As Font
        Get
            Return _LegendFont
        End Get
        Set(value As Font)
            _LegendFont = value
        End Set
    End Property

    Public Property LegendForeColor As Color
        Get
            Return _LegendForeColor
        End Get
        Set(value As Color)
            _LegendForeColor = value
        End Set
    End Property
    ''' <summary>
    ''' Wraps a row that already exists. Map must be assigned before Load because Load reads
    ''' Map.DBList and adds to Map.MapLayers.
    ''' </summary>
    Sub New(ByVal Map As Map, ByVal DataRow As DataRow)
        Try
            Me.Map = Map
            Me.DataRow = DataRow
            Load(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Creates a fresh row and adds it to the table after UpdateRow has filled its columns. Unlike
    ''' Load's defaults, Sequence is written as 0 and DisplayLegend as False here, and
    ''' LegendForeColor keeps the default Color, whose ARGB value is 0.
    ''' </summary>
    Sub New(ByVal Map As Map)
        Try
            Me.Map = Map
            DataRow = Me.Map.MapDataSet.MapGroupsDataTab.NewRow
            MapId = Me.Map.MapId
            GroupId = Guid.NewGuid()
            GroupName = "New Group"
            Visible = True
            UpdateRow()
            Me.Map.MapDataSet.MapGroupsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the parameterless-name constructor, but the new row takes the caller's group name.
    ''' </summary>
    Sub New(ByVal Map As Map, ByVal GroupName As String)
        Try
            Me.Map = Map
            DataRow = Me.Map.MapDataSet.MapGroupsDataTab.NewRow
            MapId = Me.Map.MapId
            GroupId = Guid.NewGuid()
            Me.GroupName = GroupName
            Visible = True
            UpdateRow()
            Me.Map.MapDataSet.MapGroupsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Same as the parameterless-name constructor, but keeps the caller's GroupId, so FindByGroupId
    ''' can later locate the group by that value.
    ''' </summary>
    Sub New(ByVal Map As Map, ByVal GroupId As Guid)
        Try
            Me.Map = Map
            DataRow = Me.Map.MapDataSet.MapGroupsDataTab.NewRow
            MapId = Me.Map.MapId
            Me.GroupId = GroupId
            GroupName = "New Group"
            Visible = True
            UpdateRow()
            Me.Map.MapDataSet.MapGroupsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Each column goes through nz with its own default, for example -999 for Sequence and True for
    ''' DisplayLegend, so the defaults here differ from those the new-row constructors write.
    ''' </summary>
    Sub Load(ByVal DataRow As DataRow)
        Try
            MapId = nz(DataRow.Item("MapId"), Guid.Empty)
            GroupId = nz(DataRow.Item("GroupId"), Guid.Empty)
            Sequence = nz(DataRow.Item("Sequence"), -999)
            GroupName = nz(DataRow.Item("GroupName"), "")
            Description = nz(DataRow.Item("Description"), "")
            Url = nz(DataRow.Item("Url"), "")
            Background = nz(DataRow.Item("Background"), False)
            Template = nz(DataRow.Item("Template"), False)
            Visible = nz(DataRow.Item("Visible"), False)
            Hidden = nz(DataRow.Item("Hidden"), False)
            DBId = nz(DataRow.Item("DBId"), Guid.Empty)
            ' DB is looked up only when the map has a DB list. Otherwise it keeps its current
            ' value.
            If IsNothing(Map.DBList) = False Then
                DB = Map.DBList.Find(DB.FindByDBID(DBId))
            End If
            Connect = nz(DataRow.Item("Connect"), "")
            DisplayLegend = nz(DataRow.Item("DisplayLegend"), True)
            LegendFont = GetFont(nz(DataRow.Item("LegendFont"), ""))
            LegendForeColor = Color.FromArgb(nz(DataRow.Item("LegendForeColor"), Color.Black.ToArgb))

            ' Clearing first means a repeated Load rebuilds the nine parameters instead of
            ' appending to them.
            Parameters.Clear()
            For i As Integer = 1 To 9
                Parameters.Add(New metaParameter(DataRow, i))
            Next
            'MapLayers in Group
            Dim DataRows() As DataRow
            ' Relies on a data relation named "MapLayers" in the data set. The loop variable is
            ' the ByVal parameter, not Me.DataRow, so the group's own row is left unchanged.
            DataRows = DataRow.GetChildRows("MapLayers")
            For Each DataRow In DataRows
                ' MapLayers is not cleared here, unlike Parameters, so each call appends the child
                ' layers again to both this list and Map.MapLayers.
                Dim MapLayer As New MapLayer(Me, DataRow)
                MapLayers.Add(MapLayer)
                Map.MapLayers.Add(MapLayer)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The inverse of Load. Scalar columns go through nulv with the same defaults Load uses, and
    ''' each metaParameter writes its own columns into the row.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow.Item("MapId") = nulv(MapId, Guid.Empty)
            DataRow.Item("GroupId") = nulv(GroupId, Guid.Empty)
            DataRow.Item("Sequence") = nulv(Sequence, -999)
            DataRow.Item("GroupName") = nulv(GroupName, "")
            DataRow.Item("Description") = nulv(Description, "")
            DataRow.Item("Url") = nulv(Url, "")
            DataRow.Item("Background") = Background
            DataRow.Item("Template") = Template
            DataRow.Item("Visible") = Visible
            DataRow.Item("Hidden") = Hidden
            DataRow.Item("DBId") = nulv(DBId, Guid.Empty)
            DataRow.Item("Connect") = nulv(Connect, "")
            DataRow.Item("DisplayLegend") = DisplayLegend
            ' SetFont is the string counterpart of the GetFont call in Load.
            DataRow.Item("LegendFont") = SetFont(LegendFont)
            DataRow.Item("LegendForeColor") = LegendForeColor.ToArgb
            For Each Parameter As metaParameter In Parameters
                Parameter.Update(DataRow)
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' The new group's constructor already adds a fresh row. Copying ItemArray then overwrites that
    ''' row with this group's values, but the new object's properties keep the constructor's values.
    ''' So GroupName becomes "New Group Copy", while the row still holds the source's GroupId and
    ''' name until the copy's UpdateRow runs.
    ''' </summary>
    Public Function Copy() As MapGroup
        Dim Exeption As String = ""
        Try
            Copy = New MapGroup(Map)
            Copy.DataRow.ItemArray = DataRow.ItemArray
            Copy.GroupId = Guid.NewGuid
            Copy.GroupName = Copy.GroupName & " Copy"
            Return Copy
        Catch ex As Exception
            MsgBox(ex.ToString)
            ' On failure the caller receives Nothing.
            Copy = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Marks the row deleted in its DataTable, to be persisted on the next data set save. The
    ''' group's MapLayers and the map's lists are not touched.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Runs UpdateRow first so the current property values reach the row. Exceptions from the data
    ''' set save are not caught here and reach the caller.
    ''' </summary>
    Public Sub Save()
        UpdateRow()
        Map.MapDataSet.Save()
    End Sub

    ''' <summary>
    ''' Each parameter reads its value from the row passed in, which need not be the group's own
    ''' row.
    ''' </summary>
    Public Sub GetParameters(ByVal DataRow As DataRow)
        Try
            For Each Parameter As metaParameter In Parameters
                Parameter.GetValue(DataRow)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The SharpMap layer created by LoadLayer. It stays Nothing when Url is empty or LoadLayer has
    ''' not run.
    ''' </summary>
    Public Layer As Layer
    Public Sub LoadLayer()
        ' This local shadows the Sequence property, so each call numbers the layers it creates
        ' from 1.
        Dim Sequence = 0
        Try
            If Url <> "" Then
                ' The group name becomes the WMS layer's name. Image format, error handling, a
                ' 5000 ms timeout and a fixed SRID of 25832 are set before the layer is used.
                Dim WMSLayer = New SharpMap.Layers.WmsLayer(GroupName, Url)
                WMSLayer.SetImageFormat("image/png")
                WMSLayer.ContinueOnError = True
                WMSLayer.TimeOut = 5000
                WMSLayer.SRID = 25832

                ' Transformations are set only when the map has a projection: forward from the
                ' map's coordinate system to Web Mercator, and reverse back.
                If IsNothing(Map.MapProjection) = False Then
                    Dim CoordinateTransformationFactory As New ProjNet.CoordinateSystems.Transformations.CoordinateTransformationFactory()
                    WMSLayer.CoordinateTransformation = CoordinateTransformationFactory.CreateFromCoordinateSystems(Map.MapProjection.CoordinateSystem, ProjNet.CoordinateSystems.ProjectedCoordinateSystem.WebMercator)
                    WMSLayer.ReverseCoordinateTransformation = CoordinateTransformationFactory.CreateFromCoordinateSystems(ProjNet.CoordinateSystems.ProjectedCoordinateSystem.WebMercator, Map.MapProjection.CoordinateSystem)
                End If
                Layer = WMSLayer
                ' The layer is added to the view before its Enabled flag is set from the group's
                ' Visible flag.
                Map.MapView.Layers.Add(WMSLayer)
                WMSLayer.Enabled = Visible
                ' Walks at most three levels: the root, its children and their children. Each
                ' named layer not already found in MapLayers by name gets a new MapLayer of type
                ' "WMS" with 0 as the last argument, numbered in walk order. For example, an
                ' unknown root with two unknown children gets 1, 2 and 3.
                If IsNothing(WMSLayer.RootLayer) = False Then
                    If WMSLayer.RootLayer.Name <> "" Then
                        If IsNothing(MapLayers.Find(MapLayer.FindByLayerName(WMSLayer.RootLayer.Name))) Then
                            Sequence = Sequence + 1
                            Dim MapLayer As New MapLayer(Me, Sequence, WMSLayer.RootLayer.Name, WMSLayer.RootLayer.Abstract, "WMS", 0)
                            ' Each new layer is saved as soon as it is created.
                            MapLayer.Save()
                        End If
                    End If
                    For Each ChildLayer In WMSLayer.RootLayer.ChildLayers
                        If ChildLayer.Name <> "" Then
                            If IsNothing(MapLayers.Find(MapLayer.FindByLayerName(ChildLayer.Name))) Then
                                Sequence = Sequence + 1
                                Dim MapLayer As New MapLayer(Me, Sequence, ChildLayer.Name, ChildLayer.Abstract, "WMS", 0)
                                MapLayer.Save()
                            End If
                        End If
                        For Each ServerLayer In ChildLayer.ChildLayers
                            If ServerLayer.Name <> "" Then
                                If IsNothing(MapLayers.Find(MapLayer.FindByLayerName(ServerLayer.Name))) Then
                                    Sequence = Sequence + 1
                                    Dim MapLayer As New MapLayer(Me, Sequence, ServerLayer.Name, ServerLayer.Abstract, "WMS", 0)
                                    MapLayer.Save()
                                End If
                            End If
                        Next
                    Next
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Returns a predicate for List.Find or FindAll that matches on the GroupId Guid value.
    ''' </summary>
    Public Shared Function FindByGroupId(ByVal GroupId As Guid) As Predicate(Of MapGroup)
        Return Function(MapGroup2 As MapGroup) GroupId = MapGroup2.GroupId
    End Function

    ''' <summary>
    ''' Because of Option Compare Text, "roads" matches a group named "Roads".
    ''' </summary>
    Public Shared Function FindByGroupName(ByVal GroupName As String) As Predicate(Of MapGroup)
        Return Function(MapGroup2 As MapGroup) GroupName = MapGroup2.GroupName
    End Function

    ''' <summary>
    ''' Builds the union of the view-layer envelopes for visible layers, pads it, and zooms. The
    ''' empty Catch means any failure leaves the view unchanged without a message.
    ''' </summary>
    Public Sub Zoom()
        Try
            ' Starts as a null envelope, never Nothing, so the ExpandToInclude branch always runs.
            ' On a null envelope it adopts the first box.
            Dim Envelope As Geometries.Envelope = New Geometries.Envelope
            'For showing zoom extent
            For Each MapLayer As MapLayer In MapLayers
                If MapLayer.Visible = True Then
                    ' View layers are looked up by the MapLayer's LayerId string, so they must
                    ' have been added to the view under that name.
                    Dim getbbox = Map.MapView.Layers(MapLayer.LayerId.ToString).Envelope
                    If IsNothing(getbbox) = False Then
                        If IsNothing(Envelope) Then
                            Envelope = getbbox
                        Else
                            Envelope.ExpandToInclude(getbbox)
                        End If
                    End If
                End If
            Next
            If IsNothing(Envelope) = False Then
                ' A degenerate box becomes a 100-unit square around its centre. For example, a
                ' point at (500, 700) becomes X 450 to 550 and Y 650 to 750.
                If Envelope.Width <= 0 Or Envelope.Height <= 0 Then
                    Envelope = New Geometries.Envelope(Envelope.Centre.X - 50, Envelope.Centre.X + 50, Envelope.Centre.Y - 50, Envelope.Centre.Y + 50)
                Else
                    ' Adds a 5% margin on each side. For example, X from 0 to 1000 becomes -50 to
                    ' 1050.
                    Dim MinX As Double = Envelope.MinX - 0.05 * Envelope.Width
                    Dim MaxX As Double = Envelope.MaxX + 0.05 * Envelope.Width
                    Dim MinY As Double = Envelope.MinY - 0.05 * Envelope.Height
                    Dim MaxY As Double = Envelope.MaxY + 0.05 * Envelope.Height
                    Envelope = New Geometries.Envelope(MinX, MaxX, MinY, MaxY)
                End If
                Map.MapView.ZoomToBox(Envelope)
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Requests the server's WMS capabilities from Url and parses the returned XML. MapLayer
    ''' entries are created or updated from Layer elements nested one and two levels below each
    ''' top-level Layer under Capability, and the group is then saved.
    ''' </summary>
    Public Sub GetCapabilities(ByVal DefaultEpsg As Integer)
        Dim xmlDoc As New Xml.XmlDocument
        Dim xmlNode As Xml.XmlNode = Nothing
        Try
            ' Line breaks stored in Url are removed before it is parsed.
            Dim gc_request As String = Replace(Url, vbCrLf, "")
            Const wms_request As String = "?request=GetCapabilities&service=WMS&version=1.3.0"
            Dim gc_url As String
            Dim preKVP As String = ""
            Dim postKVP As String = ""
            Dim Pos As String = ""
            Dim idx As Integer
            ' Splits at the first "?". For example, "base?map=x&request=GetMap" gives
            ' "base?request=GetCapabilities&service=WMS&version=1.3.0&map=x". Only a "request" key
            ' is dropped, so "service" or "version" in the stored query would appear twice.
            idx = InStr(gc_request, "?", vbTextCompare)
            If idx = 0 Then
                gc_url = gc_request & wms_request
            Else
                preKVP = Mid(gc_request, idx + 1)
                gc_request = Mid(gc_request, 1, idx - 1)
                gc_url = gc_request & wms_request

                ' now that we have parsed away the standard parameters from the Request string,
                ' we should cycle through our new collection of KVP pairs for GetCapabilities,
                ' looking for keys that are part of our template and replace them with their values
                ' that are held in our new collection for GetCapabilities

                Dim allArgs() As String, pa As Integer
                Dim Args() As String
                Dim thisKey As String   ' the key for a key/value pair

                allArgs = Split(preKVP, "&") ' these are key/value pairs now
                For pa = 0 To allArgs.Length - 1
                    Args = Split(allArgs(pa), "=") ' We get 2 args: item(0) being the key, item(1) being the value
                    ' Pairs without exactly one "=", such as "flag" or "a=b=c", are dropped from
                    ' the capabilities URL.
                    If (Args.Length = 2) Then
                        thisKey = Args(0)
                        Select Case thisKey
                            Case "request"      ' already processed this
                            Case Else
                                gc_url = gc_url & "&" & allArgs(pa)
                        End Select
                    End If
                Next
            End If

            Dim request As HttpWebRequest = WebRequest.Create(gc_url)
            Dim response As HttpWebResponse = request.GetResponse()
            Dim dataStream As Stream = response.GetResponseStream()

            Dim reader As New StreamReader(dataStream)
            Dim gcResponse As String = reader.ReadToEnd()

            ' With no resolver, external DTDs and entities are not fetched while loading.
            xmlDoc.XmlResolver = Nothing
            ' Invalid XML shows a message but processing continues with an empty document. The
            ' loops then find nothing, and Save still runs.
            Try
                xmlDoc.LoadXml(gcResponse)
            Catch ex As Exception
                MsgBox("GetCapabiliteis did not return a valid XML document.")
            End Try

            For Each xmlNode In xmlDoc.ChildNodes
                If xmlNode.NodeType = Xml.XmlNodeType.Element Then
                    ' Accepts either capabilities root element name. InStr returns a position, so
                    ' any nonzero result counts as a match.
                    If InStr(xmlNode.Name, "WMT_MS_Capabilities", vbTextCompare) Or InStr(xmlNode.Name, "WMS_Capabilities", vbTextCompare) Then
                        For Each Node As Xml.XmlNode In xmlNode.ChildNodes
                            If Node.Name = "Capability" Then
                                ' Numbering restarts for each Capability element.
                                Dim Sequence = 0
                                For Each SubNode As Xml.XmlNode In Node.ChildNodes
                                    If SubNode.Name = "Layer" Then
                                        Dim Title As String = ""
                                        Dim Srs As String = ""
                                        ' Each top-level layer starts from DefaultEpsg. Only a
                                        ' numeric SRS value left after the change call replaces
                                        ' it, and only nested layers met after the SRS element see
                                        ' the new value.
                                        Dim Epsg As Integer = DefaultEpsg
                                        Dim BoundingBox As String = ""

                                        For Each ChildNode As Xml.XmlNode In SubNode.ChildNodes
                                            If ChildNode.Name = "Title" Then
                                                Title = ChildNode.InnerText
                                            ElseIf ChildNode.Name = "SRS" Then
                                                Srs = ChildNode.InnerText
                                                change(Srs, "Epsg:", "")
                                                If IsNumeric(Srs) Then
                                                    Epsg = CInt(Srs)
                                                End If
                                            ElseIf ChildNode.Name = "BoundingBox" Then
                                                BoundingBox = ChildNode.InnerText
                                            ElseIf ChildNode.Name = "Layer" Then
                                                Dim Name = ""
                                                Dim Title2 = ""
                                                Dim Abstract = ""
                                                ' Each second-level layer advances Sequence, and its
                                                ' children take Sequence plus their own index. For
                                                ' example, a first layer with two children gets 1
                                                ' and the children get 2 and 3. Sequence then
                                                ' becomes 3, so the next sibling gets 4.
                                                Sequence = Sequence + 1
                                                Dim SubSequence = 0
                                                For Each ChildNode2 As Xml.XmlNode In ChildNode.ChildNodes
                                                    If ChildNode2.Name = "Name" Then
                                                        Name = ChildNode2.InnerText
                                                    ElseIf ChildNode2.Name = "Title" Then
                                                        Title2 = ChildNode2.InnerText
                                                    ElseIf ChildNode2.Name = "Abstract" Then
                                                        Abstract = ChildNode2.InnerText
                                                    ElseIf ChildNode2.Name = "Layer" Then
                                                        Dim Name3 = ""
                                                        Dim Title3 = ""
                                                        Dim Abstract3 = ""
                                                        SubSequence = SubSequence + 1

                                                        For Each ChildNode3 As Xml.XmlNode In ChildNode2.ChildNodes
                                                            If ChildNode3.Name = "Name" Then
                                                                Name3 = ChildNode3.InnerText
                                                            ElseIf ChildNode3.Name = "Title" Then
                                                                Title3 = ChildNode3.InnerText
                                                            ElseIf ChildNode3.Name = "Abstract" Then
                                                                Abstract3 = ChildNode3.InnerText
                                                            End If
                                                        Next
                                                        ' An existing layer is reused by name, otherwise a
                                                        ' new one is created. Either way its display fields
                                                        ' are overwritten.
                                                        Dim MapLayer3 = MapLayers.Find(MapLayer.FindByLayerName(Name3))
                                                        If IsNothing(MapLayer3) Then
                                                            MapLayer3 = New MapLayer(Me, Sequence + SubSequence, Name3, Abstract3, "WMS", Epsg)
                                                        End If
                                                        MapLayer3.DisplaySequence = Sequence + SubSequence
                                                        MapLayer3.DisplayName = Title3
                                                        MapLayer3.MinVisible = 0
                                                        ' Every capabilities layer gets the same visibility
                                                        ' range of 0 to 100000 and full opacity.
                                                        MapLayer3.MaxVisible = 100000
                                                        MapLayer3.Opacity = 1
                                                        ' The layer URL is the group URL with a "layers" key
                                                        ' naming this layer.
                                                        MapLayer3.Url = Url & "&layers=" & Name3
                                                        MapLayer3.UpdateRow()
                                                        ' Add runs for reused layers too, so a layer that
                                                        ' was already in MapLayers gets another entry.
                                                        MapLayers.Add(MapLayer3)
                                                    End If
                                                Next
                                                ' The parent is created or updated after its
                                                ' children, so its entry follows theirs in
                                                ' MapLayers.
                                                Dim MapLayer2 = MapLayers.Find(MapLayer.FindByLayerName(Name))
                                                If IsNothing(MapLayer2) Then
                                                    MapLayer2 = New MapLayer(Me, Sequence, Name, Abstract, "WMS", Epsg)
                                                End If
                                                MapLayer2.DisplaySequence = Sequence
                                                MapLayer2.DisplayName = Title2
                                                MapLayer2.MinVisible = 0
                                                MapLayer2.MaxVisible = 100000
                                                MapLayer2.Opacity = 1
                                                MapLayer2.Url = Url & "&layers=" & Name
                                                MapLayer2.UpdateRow()
                                                MapLayers.Add(MapLayer2)
                                                ' Skips past the numbers given to this layer's
                                                ' children.
                                                Sequence = Sequence + SubSequence
                                            End If
                                        Next

                                    End If
                                Next
                            End If
                        Next
                    End If
                End If

            Next
            ' Saves the group row and the whole data set, including the MapLayer rows that
            ' UpdateRow changed above.
            Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
