' Fills a Telerik tree view with a checkable hierarchy of the records held in one JupiterList,
' under a root labelled as the source or target database. LoadJupiterTree clears the tree and adds
' one bold root. It then adds up to four top-level groups (localities, plants, boreholes and
' sample sites), each holding one node per record and nested bold sub-headers for that record's
' child collections. Every record node keeps the record object in Tag and its GUID in Value, while
' every header keeps a fixed marker string in Value and no Tag, which is what any code reading the
' tree back has to rely on. Option Compare Text makes every = and <> string test in this file
' ignore letter case, so the "DK" setup check and the "DBTree1" name check match regardless of
' capitalisation.
Option Compare Text

Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking

Partial Public Class FormSynchronize2
    Inherits RadForm

    ''' <summary>
    ''' Rebuilds TreeView from scratch for JupiterList, and DBShort only feeds the root caption.
    ''' Groups and sub-groups are created only for non-empty collections, so an empty list leaves
    ''' just the root. DisplayCheckboxes governs every node except the root, which always gets a
    ''' checkbox. The flags IncludeAnalysisSamples and IncludeWaterLevels are read while the tree is
    ''' built, so they must hold their intended values before the call. When either flag is False,
    ''' the matching branches are left out of the tree entirely rather than added unchecked.
    ''' </summary>
    Private Sub LoadJupiterTree(ByVal TreeView As RadTreeView, ByVal DBShort As String, ByVal JupiterList As JupiterUtilities3.JupiterList, Optional ByVal DisplayCheckboxes As Boolean = True)

        ' Any exception stops the build partway: the nodes already added stay in TreeView, the
        ' exception text is shown to the user, and nothing is rethrown, so the caller gets no
        ' signal that the tree is incomplete.
        Try

            ' Scratch buffer for composing node captions; every branch assigns it afresh before
            ' use, so no text carries over from one record to the next.
            Dim str As String
            ' Counts localities as they are visited, starting at 1 for the first one; its only use
            ' is the borehole branch, which expands the first locality node.
            Dim Counter As Integer = 0
            ' The numbered ChildNode variables are scratch references, not fixed tree levels: each
            ' is set to a New node right before use and reused in unrelated branches. For example,
            ' ChildNode4 is the sample-site header under a locality, the supply header under a
            ' plant and the remarks header under a plant water sample. Reassigning a variable does
            ' not touch a node already added, because the parent's Nodes collection keeps its own
            ' reference.
            Dim ChildNode1 As RadTreeNode
            Dim ChildNode2 As RadTreeNode
            Dim ChildNode3 As RadTreeNode
            Dim ChildNode4 As RadTreeNode
            Dim ChildNode5 As RadTreeNode
            Dim ChildNode6 As RadTreeNode
            Dim ChildNode7 As RadTreeNode
            Dim ChildNode8 As RadTreeNode
            Dim ChildNode9 As RadTreeNode
            Dim ChildNode10 As RadTreeNode
            Dim ChildNode11 As RadTreeNode
            Dim ChildNode12 As RadTreeNode
            Dim ChildNode13 As RadTreeNode
            Dim ChildNode14 As RadTreeNode
            Dim ChildNode15 As RadTreeNode
            Dim ChildNode16 As RadTreeNode
            Dim ChildNode17 As RadTreeNode
            Dim ChildNode18 As RadTreeNode
            Dim ChildNode19 As RadTreeNode
            Dim ChildNode20 As RadTreeNode
            Dim ChildNode21 As RadTreeNode
            Dim ChildNode22 As RadTreeNode
            Dim ChildNode23 As RadTreeNode
            Dim ChildNode24 As RadTreeNode
            Dim ChildNode26 As RadTreeNode
            Dim ChildNode27 As RadTreeNode
            Dim ChildNode28 As RadTreeNode
            Dim ChildNode29 As RadTreeNode
            Dim ChildNode30 As RadTreeNode
            Dim ChildNode31 As RadTreeNode
            Dim ChildNode32 As RadTreeNode
            Dim ChildNode33 As RadTreeNode

            ' Clearing first makes repeated calls replace the whole hierarchy instead of appending
            ' a second root next to the old one.
            TreeView.Nodes.Clear()

            ' The root stands for the whole database, and all four groups are added under Node1,
            ' never directly to TreeView.Nodes.
            Dim Node1 As New RadTreeNode
            ' The direction suffix depends on the control's Name, not on the Setup language. With
            ' DBShort "ABC", a tree named DBTree1 (in any letter case) reads "ABC (Fra Database)"
            ' and every other tree reads "ABC (Til Database)".
            If TreeView.Name = "DBTree1" Then Node1.Text = DBShort + " (Fra Database)" Else Node1.Text = DBShort + " (Til Database)"
            ' Unlike every other node, the root gets a checkbox unconditionally, even when
            ' DisplayCheckboxes is False.
            Node1.CheckType = CheckType.CheckBox
            ' Root and header nodes store a marker string in Value instead of a GUID; "Locations"
            ' identifies the root.
            Node1.Value = "Locations"
            ' Bold Segoe UI 8.25 is applied only to the root and to headers; record nodes keep the
            ' tree's default font, which visually separates structure from data. Each header gets
            ' its own new Font instance.
            Node1.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
            TreeView.Nodes.Add(Node1)

            ' The Localities group exists only when the list holds at least one locality; with
            ' none, neither the header nor the Counter-driven expansion below happens.
            If JupiterList.Localities.Count > 0 Then

                Dim Node As New RadTreeNode
                ' Captions are Danish when GlobalSettings.sys.Setup equals "DK"
                ' (case-insensitively here) and English for any other value; every header in this
                ' method follows the same rule.
                If GlobalSettings.sys.Setup = "DK" Then Node.Text = "Lokaliteter" Else Node.Text = "Localities"
                If DisplayCheckboxes Then Node.CheckType = CheckType.CheckBox
                ' The marker "Locality" tags the group header, while the individual localities
                ' under it carry their GUIDs in Value.
                Node.Value = "Locality"
                Node.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                Node1.Nodes.Add(Node)

                For Each _Locality As JupiterUtilities3.Locality In JupiterList.Localities

                    ' Incremented before anything else in the loop body, so the first locality is
                    ' processed with Counter = 1.
                    Counter = Counter + 1
                    Dim _CNode0 As New RadTreeNode

                    ' With a non-empty LOCALITYIDENT, the caption leads with that ident and ends
                    ' with the numeric id in brackets; otherwise the numeric id leads. For
                    ' LOCALITYIDENT "L7" and LOCALITYID 42, the shape is "L7 - x (42)", and with
                    ' an empty ident it is "42 - x", where x is what Utilities.nz returns for
                    ' TITLE and ADDRESS. A Nothing ident also takes the second form, because VB
                    ' string comparison treats Nothing like "".
                    If _Locality.LOCALITYIDENT <> "" Then
                        str = _Locality.LOCALITYIDENT + " - " + Utilities.nz(_Locality.TITLE, _Locality.ADDRESS) + " (" + CStr(_Locality.LOCALITYID) + ")"
                    Else
                        str = CStr(_Locality.LOCALITYID) + " - " + Utilities.nz(_Locality.TITLE, _Locality.ADDRESS)
                    End If

                    _CNode0.Text = str
                    If DisplayCheckboxes Then _CNode0.CheckType = CheckType.CheckBox

                    ' Tag holds the Locality object itself and Value holds its GUID; every record
                    ' node in this tree follows this pairing, so a checked node leads straight
                    ' back to its record.
                    _CNode0.Tag = _Locality
                    _CNode0.Value = _Locality.GUID
                    Node.Nodes.Add(_CNode0)

                    ' Sub-groups under a locality are added in a fixed order (attached plants,
                    ' attached boreholes, attached sample sites), each only when its collection is
                    ' non-empty.
                    If _Locality.LocalityPlants.Count > 0 Then

                        ' ChildNode1 is the attached-plants header here, and the plant entries
                        ' themselves go into ChildNode3.
                        ChildNode1 = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then ChildNode1.Text = "Tilknyttede Anlæg" Else ChildNode1.Text = "Attached Water Works"
                        If DisplayCheckboxes Then ChildNode1.CheckType = CheckType.CheckBox
                        ChildNode1.Value = "LocalityPlants"
                        ChildNode1.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                        _CNode0.Nodes.Add(ChildNode1)

                        For Each _LocalityPlant As JupiterUtilities3.LocalityPlant In _Locality.LocalityPlants
                            ChildNode3 = New RadTreeNode
                            ' DRWPlant is the resolved plant object and may be Nothing; in that
                            ' case only the link's own PLANTID is shown. Otherwise the caption is
                            ' "id - name", for example "123 - Works" for PLANTID 123 and PLANTNAME
                            ' "Works".
                            If IsNothing(_LocalityPlant.DRWPlant) Then
                                ChildNode3.Text = _LocalityPlant.PLANTID
                            Else
                                ChildNode3.Text = _LocalityPlant.DRWPlant.PLANTID.ToString + " - " + _LocalityPlant.DRWPlant.PLANTNAME
                            End If

                            If DisplayCheckboxes Then ChildNode3.CheckType = CheckType.CheckBox

                            ' Tag is the LocalityPlant link record, not the resolved DRWPlant, so
                            ' code reading Tag here gets the link. The same plant may additionally
                            ' appear as its own node under the Plants group.
                            ChildNode3.Tag = _LocalityPlant
                            ChildNode3.Value = _LocalityPlant.GUID
                            ChildNode1.Nodes.Add(ChildNode3)
                        Next
                        ' The attached-plants header is opened immediately, while the locality
                        ' node itself stays collapsed unless the borehole rule below opens it.
                        ChildNode1.Expanded = True

                    End If

                    ' Attached boreholes work like attached plants: the resolved Borehole may be
                    ' Nothing, and then the link's own BOREHOLENO is shown instead.
                    If _Locality.LocalityBorholes.Count > 0 Then

                        ChildNode2 = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then ChildNode2.Text = "Tilknyttede Boringer" Else ChildNode2.Text = "Attached Boreholes"
                        If DisplayCheckboxes Then ChildNode2.CheckType = CheckType.CheckBox
                        ChildNode2.Value = "LocalityBorhole"
                        ChildNode2.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                        _CNode0.Nodes.Add(ChildNode2)

                        For Each _LocalityBorhole As JupiterUtilities3.LocalityBorhole In _Locality.LocalityBorholes
                            ' ChildNode3 is reused for borehole entries; the plant entries it held
                            ' a moment ago are already attached under the plants header and are
                            ' unaffected.
                            ChildNode3 = New RadTreeNode
                            If IsNothing(_LocalityBorhole.Borehole) Then
                                ChildNode3.Text = _LocalityBorhole.BOREHOLENO
                            Else
                                ChildNode3.Text = _LocalityBorhole.Borehole.BOREHOLENO
                            End If

                            If DisplayCheckboxes Then ChildNode3.CheckType = CheckType.CheckBox

                            ' As with plants, Tag keeps the LocalityBorhole link, not the Borehole
                            ' it points to.
                            ChildNode3.Tag = _LocalityBorhole
                            ChildNode3.Value = _LocalityBorhole.GUID
                            ChildNode2.Nodes.Add(ChildNode3)
                        Next
                        ' Only the first locality (Counter = 1) is expanded, and only from inside
                        ' this branch. If that first locality has no attached boreholes, no
                        ' locality is expanded at all, and later localities stay collapsed
                        ' whatever they hold.
                        If Counter = 1 Then _CNode0.Expand()

                    End If

                    ' Attached sample sites show "id - name" when the SampleSite object is
                    ' resolved, and the link's bare SAMPLESITEID when it is Nothing.
                    If _Locality.LocalitySampleSites.Count > 0 Then

                        ChildNode4 = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then ChildNode4.Text = "Tilknyttede Prøvesteder" Else ChildNode4.Text = "Attached Sample Sites"
                        If DisplayCheckboxes Then ChildNode4.CheckType = CheckType.CheckBox
                        ChildNode4.Value = "LocalitySampleSites"
                        ChildNode4.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                        _CNode0.Nodes.Add(ChildNode4)

                        For Each _LocalitySampleSite As JupiterUtilities3.LocalitySampleSite In _Locality.LocalitySampleSites
                            ChildNode5 = New RadTreeNode
                            If IsNothing(_LocalitySampleSite.SampleSite) Then
                                ChildNode5.Text = _LocalitySampleSite.SAMPLESITEID
                            Else
                                ChildNode5.Text = _LocalitySampleSite.SampleSite.SAMPLESITEID.ToString + " - " + _LocalitySampleSite.SampleSite.SAMPLESITENAME
                            End If
                            If DisplayCheckboxes Then ChildNode5.CheckType = CheckType.CheckBox
                            ChildNode5.Tag = _LocalitySampleSite
                            ChildNode5.Value = _LocalitySampleSite.GUID
                            ChildNode4.Nodes.Add(ChildNode5)
                        Next

                        ' This header is explicitly left collapsed, unlike the attached-plants
                        ' header above, which is opened.
                        ChildNode4.Expanded = False

                    End If

                Next

                ' The root and the Localities group are opened after the loop, so all their
                ' children already exist. The root is expanded again at the very end of the
                ' method, which covers lists with no localities.
                Node1.Expand()
                Node.Expand()

            End If

            ' Plants group: one node per DRWPlant, each with up to six sub-groups in a fixed order
            ' (permissions, catchment, import/export, supply, water samples, air samples). The
            ' last two appear only when IncludeAnalysisSamples is True.
            If JupiterList.DRWPlants.Count > 0 Then

                Dim Node As New RadTreeNode
                If GlobalSettings.sys.Setup = "DK" Then Node.Text = "Anlæg" Else Node.Text = "Plants"
                If DisplayCheckboxes Then Node.CheckType = CheckType.CheckBox
                Node.Value = "DRWPlant"
                Node.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                Node1.Nodes.Add(Node)

                For Each DRWPlant As JupiterUtilities3.DRWPlant In JupiterList.DRWPlants

                    ChildNode1 = New RadTreeNode
                    str = ""

                    ' The caption is "PLANTID - PLANTNAME", for example "123 - Works"; ToString
                    ' turns the numeric id into text before concatenation.
                    str = DRWPlant.PLANTID.ToString + " - " + DRWPlant.PLANTNAME
                    ChildNode1.Text = str
                    If DisplayCheckboxes Then ChildNode1.CheckType = CheckType.CheckBox

                    ChildNode1.Tag = DRWPlant
                    ChildNode1.Value = DRWPlant.GUID
                    Node.Nodes.Add(ChildNode1)

                    ' Catchment permissions go under their own bold header directly beneath the
                    ' plant node.
                    If DRWPlant.CatchPerms.Count > 0 Then

                        ChildNode2 = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then ChildNode2.Text = "Tilladelser" Else ChildNode2.Text = "Catchment Permissions"
                        If DisplayCheckboxes Then ChildNode2.CheckType = CheckType.CheckBox
                        ChildNode2.Value = "CatchPerm"
                        ChildNode2.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                        ChildNode1.Nodes.Add(ChildNode2)

                        For Each CatchPerm As JupiterUtilities3.CatchPerm In DRWPlant.CatchPerms
                            ChildNode3 = New RadTreeNode
                            ' Each permission reads start date, end date and yearly amount joined
                            ' by " - ". The dates use the year.month.day pattern with dots, the
                            ' same pattern used by every dated caption in this method.
                            ChildNode3.Text = Format(CatchPerm.STARTDATE, "yyyy.MM.dd") + " - " + Format(CatchPerm.ENDDATE, "yyyy.MM.dd") + " - " + CatchPerm.AMOUNTPERYEAR.ToString
                            If DisplayCheckboxes Then ChildNode3.CheckType = CheckType.CheckBox
                            ChildNode3.Tag = CatchPerm
                            ChildNode3.Value = CatchPerm.GUID
                            ChildNode2.Nodes.Add(ChildNode3)
                        Next

                    End If

                    ' Catchment entries show only start date and AMOUNT; their header sits beside
                    ' the permissions header under the same plant node.
                    If DRWPlant.WRRCatchments.Count > 0 Then

                        ChildNode6 = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then ChildNode6.Text = "Indvinding" Else ChildNode6.Text = "Catchment"
                        If DisplayCheckboxes Then ChildNode6.CheckType = CheckType.CheckBox
                        ChildNode6.Value = "WRRCatchment"
                        ChildNode6.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                        ChildNode1.Nodes.Add(ChildNode6)

                        For Each WRRCatchment As JupiterUtilities3.WRRCatchment In DRWPlant.WRRCatchments
                            ChildNode7 = New RadTreeNode
                            ChildNode7.Text = Format(WRRCatchment.STARTDATE, "yyyy.MM.dd") + " - " + WRRCatchment.AMOUNT.ToString
                            If DisplayCheckboxes Then ChildNode7.CheckType = CheckType.CheckBox
                            ChildNode7.Tag = WRRCatchment
                            ChildNode7.Value = WRRCatchment.GUID
                            ChildNode6.Nodes.Add(ChildNode7)
                        Next

                    End If


                    ' The import/export header reuses ChildNode8, and its entries use ChildNode9.
                    If DRWPlant.WRRExports.Count > 0 Then

                        ChildNode8 = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then ChildNode8.Text = "Import/Eksport" Else ChildNode8.Text = "Import/Export"
                        If DisplayCheckboxes Then ChildNode8.CheckType = CheckType.CheckBox
                        ChildNode8.Value = "WRRExport"
                        ChildNode8.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                        ChildNode1.Nodes.Add(ChildNode8)

                        For Each WRRExport As JupiterUtilities3.WRRExport In DRWPlant.WRRExports
                            ChildNode9 = New RadTreeNode
                            ' Caption order is YEAR passed through the "yyyy" pattern, then
                            ' EIPLANTID, then the IE text, then AMOUNT, all separated by " - ".
                            ChildNode9.Text = Format(WRRExport.YEAR, "yyyy") + " - " + WRRExport.EIPLANTID.ToString + " - " + WRRExport.IE + " - " + WRRExport.AMOUNT.ToString
                            If DisplayCheckboxes Then ChildNode9.CheckType = CheckType.CheckBox
                            ChildNode9.Tag = WRRExport
                            ChildNode9.Value = WRRExport.GUID
                            ChildNode8.Nodes.Add(ChildNode9)
                        Next

                    End If

                    ' The supply header reuses ChildNode4 and its entries use ChildNode5; nodes
                    ' from earlier plants held by these variables are already in the tree.
                    If DRWPlant.WRRSupplies.Count > 0 Then

                        ChildNode4 = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then ChildNode4.Text = "Forbrug" Else ChildNode4.Text = "Supply"
                        If DisplayCheckboxes Then ChildNode4.CheckType = CheckType.CheckBox
                        ChildNode4.Value = "WRRSupply"
                        ChildNode4.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                        ChildNode1.Nodes.Add(ChildNode4)

                        For Each WRRSupply As JupiterUtilities3.WRRSupply In DRWPlant.WRRSupplies
                            ChildNode5 = New RadTreeNode
                            ' SUPPLYTYPE is padded to two digits by the "00" pattern, so type 3
                            ' shows as "03". The last part is the result of Utilities.nz over
                            ' VOLUME, RECIPIENTNUMBER and -999, turned into text.
                            ChildNode5.Text = Format(WRRSupply.STARTDATE, "yyyy") + " - " + Format(WRRSupply.SUPPLYTYPE, "00") + " - " + Utilities.nz(WRRSupply.VOLUME, WRRSupply.RECIPIENTNUMBER, -999).ToString
                            If DisplayCheckboxes Then ChildNode5.CheckType = CheckType.CheckBox
                            ChildNode5.Tag = WRRSupply
                            ChildNode5.Value = WRRSupply.GUID
                            ChildNode4.Nodes.Add(ChildNode5)
                        Next

                    End If


                    '-------------------------------------------------------------------------------------
                    ' Water Samples 

                    If DRWPlant.PLTChemSamples.Count > 0 AndAlso IncludeAnalysisSamples Then

                        ' Plant water samples are added only when the plant has some and
                        ' IncludeAnalysisSamples is True. With the flag False, the whole branch is
                        ' absent from the tree, including its remarks and analyses.
                        ChildNode2 = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then ChildNode2.Text = "Analyseprøver - Vand" Else ChildNode2.Text = "Water Samples"
                        If DisplayCheckboxes Then ChildNode2.CheckType = CheckType.CheckBox
                        ChildNode2.Value = "PLTChemSample"
                        ChildNode2.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                        ChildNode1.Nodes.Add(ChildNode2)

                        For Each Sample As JupiterUtilities3.PLTChemSample In DRWPlant.PLTChemSamples

                            ChildNode3 = New RadTreeNode
                            ' The sample caption is "SAMPLEID PROJECT - date"; for SAMPLEID 7 and
                            ' PROJECT "P1" it starts "7 P1 - ".
                            str = Sample.SAMPLEID.ToString
                            str = str + " " + Sample.PROJECT
                            str = str + " - " + Format(Sample.SAMPLEDATE, "yyyy.MM.dd")
                            ChildNode3.Text = str
                            If DisplayCheckboxes Then ChildNode3.CheckType = CheckType.CheckBox
                            ChildNode3.Tag = Sample
                            ChildNode3.Value = Sample.GUID
                            ChildNode2.Nodes.Add(ChildNode3)

                            ' Each sample can carry two sibling sub-headers directly under the
                            ' sample node, with remarks first and analyses second.
                            If Sample.PLTChemSampleRemarks.Count > 0 Then
                                ChildNode4 = New RadTreeNode
                                If GlobalSettings.sys.Setup = "DK" Then ChildNode4.Text = "Bemærkninger" Else ChildNode4.Text = "Remarks"
                                If DisplayCheckboxes Then ChildNode4.CheckType = CheckType.CheckBox
                                ChildNode4.Value = "PLTChemSampleRemark"
                                ChildNode4.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                ChildNode3.Nodes.Add(ChildNode4)
                                For Each remark As JupiterUtilities3.PLTChemSampleRemark In Sample.PLTChemSampleRemarks
                                    ChildNode5 = New RadTreeNode
                                    ' Mid keeps at most the first 40 characters of REMARK, and
                                    ' "..." is appended unconditionally. A 10-character remark
                                    ' shows in full followed by "...", and a 100-character one
                                    ' shows characters 1 to 40 followed by "...".
                                    ChildNode5.Text = remark.REMARKID.ToString + " - " + remark.REMARKTYPE + " - " + Mid(remark.REMARK, 1, 40) + "..."
                                    If DisplayCheckboxes Then ChildNode5.CheckType = CheckType.CheckBox
                                    ChildNode5.Tag = remark
                                    ChildNode5.Value = remark.GUID
                                    ChildNode4.Nodes.Add(ChildNode5)
                                Next
                            End If

                            ' The analyses header reuses ChildNode4 as a sibling of the remarks
                            ' header; the remarks header is already attached, so both stay under
                            ' the sample.
                            If Sample.PLTChemAnalyses.Count > 0 Then
                                ChildNode4 = New RadTreeNode
                                If GlobalSettings.sys.Setup = "DK" Then ChildNode4.Text = "Analyseværdier" Else ChildNode4.Text = "Analyses"
                                If DisplayCheckboxes Then ChildNode4.CheckType = CheckType.CheckBox
                                ChildNode4.Value = "PLTChemAnalysis"
                                ChildNode4.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                ChildNode3.Nodes.Add(ChildNode4)
                                For Each Analysis As JupiterUtilities3.PLTChemAnalysis In Sample.PLTChemAnalyses
                                    ChildNode5 = New RadTreeNode
                                    ' Analyses are identified only by COMPOUNDNO, zero-padded to
                                    ' at least four digits: compound 12 shows as "0012" and 12345
                                    ' stays "12345".
                                    ChildNode5.Text = Format(Analysis.COMPOUNDNO, "0000")
                                    If DisplayCheckboxes Then ChildNode5.CheckType = CheckType.CheckBox
                                    ChildNode5.Tag = Analysis
                                    ChildNode5.Value = Analysis.GUID
                                    ChildNode4.Nodes.Add(ChildNode5)
                                Next
                            End If

                        Next

                    End If

                    '-------------------------------------------------------------------------------------
                    ' Air Samples 

                    If DRWPlant.PLTAirSamples.Count > 0 AndAlso IncludeAnalysisSamples Then

                        ' Air samples mirror the water-sample layout under the same plant node.
                        ' The reused ChildNode8 and ChildNode9 previously held import/export nodes
                        ' that are already attached and unaffected.
                        ChildNode8 = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then ChildNode8.Text = "Analyseprøver - Luft" Else ChildNode8.Text = "Air Samples"
                        If DisplayCheckboxes Then ChildNode8.CheckType = CheckType.CheckBox
                        ChildNode8.Value = "PLTAirSample"
                        ChildNode8.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                        ChildNode1.Nodes.Add(ChildNode8)

                        For Each Sample As JupiterUtilities3.PLTAirSample In DRWPlant.PLTAirSamples

                            ChildNode9 = New RadTreeNode
                            str = Sample.SAMPLEID
                            str = str + " " + Sample.PROJECT
                            str = str + " - " + Format(Sample.SAMPLEDATE, "yyyy.MM.dd")
                            ChildNode9.Text = str
                            If DisplayCheckboxes Then ChildNode9.CheckType = CheckType.CheckBox
                            ChildNode9.Tag = Sample
                            ChildNode9.Value = Sample.GUID
                            ChildNode8.Nodes.Add(ChildNode9)

                            ' Air-sample remarks use the same 40-character cut and trailing "..."
                            ' as the water-sample remarks.
                            If Sample.PLTAirSampleRemarks.Count > 0 Then
                                ChildNode4 = New RadTreeNode
                                If GlobalSettings.sys.Setup = "DK" Then ChildNode4.Text = "Bemærkninger" Else ChildNode4.Text = "Remarks"
                                If DisplayCheckboxes Then ChildNode4.CheckType = CheckType.CheckBox
                                ChildNode4.Value = "PLTAirSampleRemark"
                                ChildNode4.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                ChildNode9.Nodes.Add(ChildNode4)
                                For Each remark As JupiterUtilities3.PLTAirSampleRemark In Sample.PLTAirSampleRemarks
                                    ChildNode5 = New RadTreeNode
                                    ChildNode5.Text = remark.REMARKID.ToString + " - " + remark.REMARKTYPE + " - " + Mid(remark.REMARK, 1, 40) + "..."
                                    If DisplayCheckboxes Then ChildNode5.CheckType = CheckType.CheckBox
                                    ChildNode5.Tag = remark
                                    ChildNode5.Value = remark.GUID
                                    ChildNode4.Nodes.Add(ChildNode5)
                                Next
                            End If

                            ' Here the analyses header lives in ChildNode5 and its entries in
                            ' ChildNode6, a different pairing from the water branch. The resulting
                            ' shape is the same: a sample node, then its remarks and analyses
                            ' headers.
                            If Sample.PLTAirAnalyses.Count > 0 Then
                                ChildNode5 = New RadTreeNode
                                If GlobalSettings.sys.Setup = "DK" Then ChildNode5.Text = "Analyseværdier" Else ChildNode5.Text = "Analyses"
                                If DisplayCheckboxes Then ChildNode5.CheckType = CheckType.CheckBox
                                ChildNode5.Value = "PLTAirAnalysis"
                                ChildNode5.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                ChildNode9.Nodes.Add(ChildNode5)
                                For Each Analysis As JupiterUtilities3.PLTAirAnalysis In Sample.PLTAirAnalyses
                                    ChildNode6 = New RadTreeNode
                                    ' Same four-digit zero padding of COMPOUNDNO as for water
                                    ' analyses.
                                    ChildNode6.Text = Format(Analysis.COMPOUNDNO, "0000")
                                    If DisplayCheckboxes Then ChildNode6.CheckType = CheckType.CheckBox
                                    ChildNode6.Tag = Analysis
                                    ChildNode6.Value = Analysis.GUID
                                    ChildNode5.Nodes.Add(ChildNode6)
                                Next
                            End If

                        Next

                    End If


                Next

                ' Only the Plants group is opened; individual plant nodes and their sub-groups
                ' remain collapsed.
                Node.Expand()

            End If

            ' Boreholes group. Each borehole gets its sub-groups in a fixed order: remarks,
            ' drilling methods, diameters, casing, intakes, grav pack, grout, abandon grout, soil
            ' samples, lithostratigraphy, chronostratigraphy, climatostratigraphy, deposition
            ' environment and biostratigraphy, followed by water, soil and air analysis samples.
            ' Each sub-group appears only when its collection is non-empty.
            If JupiterList.Boreholes.Count > 0 Then

                Dim Node As New RadTreeNode
                If GlobalSettings.sys.Setup = "DK" Then Node.Text = "Boringer" Else Node.Text = "Boreholes"
                If DisplayCheckboxes Then Node.CheckType = CheckType.CheckBox
                Node.Value = "Borehole"
                Node.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                Node1.Nodes.Add(Node)

                For Each Borehole As JupiterUtilities3.Borehole In JupiterList.Boreholes


                    ChildNode1 = New RadTreeNode
                    ' The caption is built from up to three identifiers, each added only when
                    ' non-empty: BOREHOLENO, then WWBOREHOLENO and DRILLBORNO in brackets. For
                    ' example, "B1", "W1" and "D1" give "B1 (W1) (D1)". With BOREHOLENO empty the
                    ' text starts with a space, which Trim removes to give "(W1) (D1)". With all
                    ' three empty the caption is empty.
                    str = ""
                    If Borehole.BOREHOLENO <> "" Then str = Borehole.BOREHOLENO
                    If Borehole.WWBOREHOLENO <> "" Then str = str + " (" + Borehole.WWBOREHOLENO + ")"
                    If Borehole.DRILLBORNO <> "" Then str = str + " (" + Borehole.DRILLBORNO + ")"
                    ChildNode1.Text = Trim(str)
                    If DisplayCheckboxes Then ChildNode1.CheckType = CheckType.CheckBox
                    ChildNode1.Tag = Borehole
                    ChildNode1.Value = Borehole.GUID
                    Node.Nodes.Add(ChildNode1)

                    ' Borehole remarks get their own header as the first sub-group under the
                    ' borehole node.
                    If Borehole.BorhRemas.Count > 0 Then

                        ChildNode2 = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then ChildNode2.Text = "Bemærkninger" Else ChildNode2.Text = "Remarks"
                        If DisplayCheckboxes Then ChildNode2.CheckType = CheckType.CheckBox
                        ChildNode2.Value = "Borhrema"
                        ChildNode2.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                        ChildNode1.Nodes.Add(ChildNode2)

                        For Each BorhRema As JupiterUtilities3.BorhRema In Borehole.BorhRemas
                            ChildNode3 = New RadTreeNode
                            ChildNode3.Text = BorhRema.REMARKTYPE + " - " + BorhRema.REMARKTYPE.ToString
                            If DisplayCheckboxes Then ChildNode3.CheckType = CheckType.CheckBox
                            ChildNode3.Tag = BorhRema
                            ChildNode3.Value = BorhRema.GUID
                            ChildNode2.Nodes.Add(ChildNode3)
                        Next

                    End If

                    ' The drilling-methods header is held in ChildNode3 and its entries in
                    ' ChildNode4.
                    If Borehole.DrilMeths.Count > 0 Then

                        ChildNode3 = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then ChildNode3.Text = "Hulinformation - Boremetoder" Else ChildNode3.Text = "Drilling Methods"
                        If DisplayCheckboxes Then ChildNode3.CheckType = CheckType.CheckBox
                        ChildNode3.Value = "Drilmeth"
                        ChildNode3.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                        ChildNode1.Nodes.Add(ChildNode3)

                        For Each DrilMeth As JupiterUtilities3.DrilMeth In Borehole.DrilMeths
                            ChildNode4 = New RadTreeNode
                            str = DrilMeth.METHODNO.ToString
                            ' Depth intervals here and in every later layer branch use the "0.00"
                            ' pattern, so TOP 12.5 and BOTTOM 20 give "12.50 - 20.00".
                            str = str + " " + Format(DrilMeth.TOP, "0.00")
                            str = str + " - " + Format(DrilMeth.BOTTOM, "0.00")
                            str = str + " - " + DrilMeth.METHOD
                            ChildNode4.Text = str
                            If DisplayCheckboxes Then ChildNode4.CheckType = CheckType.CheckBox
                            ChildNode4.Tag = DrilMeth
                            ChildNode4.Value = DrilMeth.GUID
                            ChildNode3.Nodes.Add(ChildNode4)
                        Next

                    End If

                    ' Diameter entries follow the same "number top - bottom" shape as drilling
                    ' methods, followed by the size.
                    If Borehole.BorhDiams.Count > 0 Then

                        ChildNode4 = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then ChildNode4.Text = "Hulinformation - Diametre" Else ChildNode4.Text = "Borehole Diameters"
                        If DisplayCheckboxes Then ChildNode4.CheckType = CheckType.CheckBox
                        ChildNode4.Value = "BorhDiam"
                        ChildNode4.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                        ChildNode1.Nodes.Add(ChildNode4)

                        For Each BorhDiam As JupiterUtilities3.BorhDiam In Borehole.BorhDiams
                            ChildNode5 = New RadTreeNode
                            str = BorhDiam.DIAMETERNO.ToString
                            str = str + " " + Format(BorhDiam.TOP, "0.00")
                            str = str + " - " + Format(BorhDiam.BOTTOM, "0.00")
                            ' DIAMETER and UNIT are concatenated with no space between them, so
                            ' 150 and "mm" give "150mm".
                            str = str + " - " + BorhDiam.DIAMETER.ToString + BorhDiam.UNIT
                            ChildNode5.Text = str
                            If DisplayCheckboxes Then ChildNode5.CheckType = CheckType.CheckBox
                            ChildNode5.Tag = BorhDiam
                            ChildNode5.Value = BorhDiam.GUID
                            ChildNode4.Nodes.Add(ChildNode5)
                        Next

                    End If

                    ' Casing entries add a formatted diameter and, when present, the material.
                    If Borehole.Casings.Count > 0 Then

                        ChildNode5 = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then ChildNode5.Text = "Foring" Else ChildNode5.Text = "Casing"
                        If DisplayCheckboxes Then ChildNode5.CheckType = CheckType.CheckBox
                        ChildNode5.Value = "Casing"
                        ChildNode5.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                        ChildNode1.Nodes.Add(ChildNode5)

                        For Each Casing As JupiterUtilities3.Casing In Borehole.Casings
                            ChildNode6 = New RadTreeNode
                            str = Casing.CASINGNO.ToString
                            str = str + " " + Format(Casing.TOP, "0.00")
                            str = str + " - " + Format(Casing.BOTTOM, "0.00")
                            ' The diameter part formats the result of Utilities.nz over DIAMETER
                            ' and DIAMETERMM with the "0.00" pattern.
                            str = str + " - " + Format(Utilities.nz(Casing.DIAMETER, Casing.DIAMETERMM), "0.00")
                            ' MATERIAL is appended only when non-empty, so a casing without
                            ' material ends at the diameter and has no trailing " - ".
                            If Casing.MATERIAL <> "" Then str = str + " - " + Casing.MATERIAL
                            ChildNode6.Text = str
                            If DisplayCheckboxes Then ChildNode6.CheckType = CheckType.CheckBox
                            ChildNode6.Tag = Casing
                            ChildNode6.Value = Casing.GUID
                            ChildNode5.Nodes.Add(ChildNode6)
                        Next

                    End If


                    ' Intakes are the only borehole sub-group with a further nested level: each
                    ' intake node can hold screens, measuring points and water-level readings, in
                    ' that order.
                    If Borehole.Intakes.Count > 0 Then

                        ChildNode6 = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then ChildNode6.Text = "Indtag" Else ChildNode6.Text = "Intake"
                        If DisplayCheckboxes Then ChildNode6.CheckType = CheckType.CheckBox
                        ChildNode6.Value = "Intake"
                        ChildNode6.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                        ChildNode1.Nodes.Add(ChildNode6)

                        For Each Intake As JupiterUtilities3.Intake In Borehole.Intakes
                            ChildNode7 = New RadTreeNode
                            ' An intake node is captioned by its INTAKENO alone.
                            ChildNode7.Text = Intake.INTAKENO
                            If DisplayCheckboxes Then ChildNode7.CheckType = CheckType.CheckBox
                            ChildNode7.Tag = Intake
                            ChildNode7.Value = Intake.GUID
                            ChildNode6.Nodes.Add(ChildNode7)

                            ' Screens hang under the intake node, not under the borehole, and use
                            ' the same "number top - bottom" depth shape.
                            If Intake.Screens.Count > 0 Then

                                ChildNode8 = New RadTreeNode
                                If GlobalSettings.sys.Setup = "DK" Then ChildNode8.Text = "Filtersætning" Else ChildNode8.Text = "Screens"
                                If DisplayCheckboxes Then ChildNode8.CheckType = CheckType.CheckBox
                                ChildNode8.Value = "Screen"
                                ChildNode8.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                ChildNode7.Nodes.Add(ChildNode8)

                                For Each Screen As JupiterUtilities3.Screen In Intake.Screens
                                    ChildNode9 = New RadTreeNode
                                    str = Screen.SCREENNO.ToString
                                    str = str + " " + Format(Screen.TOP, "0.00")
                                    str = str + " - " + Format(Screen.BOTTOM, "0.00")
                                    ChildNode9.Text = str
                                    If DisplayCheckboxes Then ChildNode9.CheckType = CheckType.CheckBox
                                    ChildNode9.Tag = Screen
                                    ChildNode9.Value = Screen.GUID
                                    ChildNode8.Nodes.Add(ChildNode9)
                                Next

                            End If

                            ' Measuring points are listed for every intake that has them,
                            ' independent of IncludeWaterLevels.
                            If Intake.WATLevMPs.Count > 0 Then

                                ChildNode14 = New RadTreeNode
                                If GlobalSettings.sys.Setup = "DK" Then ChildNode14.Text = "Målepunkter" Else ChildNode14.Text = "Water Level MP's"
                                If DisplayCheckboxes Then ChildNode14.CheckType = CheckType.CheckBox
                                ChildNode14.Value = "Watlevmp"
                                ChildNode14.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                ChildNode7.Nodes.Add(ChildNode14)

                                For Each WATLevMP As JupiterUtilities3.WATLevMP In Intake.WATLevMPs
                                    ChildNode15 = New RadTreeNode
                                    ' The measuring-point caption is the number padded to two
                                    ' digits, the elevation with two decimals and the start date.
                                    ' Point 1 at elevation 23.4 starts "01 23.40 ".
                                    str = Format(WATLevMP.WATLEVMPNO, "00")
                                    str = str + " " + Format(WATLevMP.ELEVATION, "0.00")
                                    str = str + " " + Format(WATLevMP.STARTDATE, "yyyy.MM.dd")
                                    ChildNode15.Text = str
                                    If DisplayCheckboxes Then ChildNode15.CheckType = CheckType.CheckBox
                                    ChildNode15.Tag = WATLevMP
                                    ChildNode15.Value = WATLevMP.GUID
                                    ChildNode14.Nodes.Add(ChildNode15)
                                Next

                            End If

                            ' Water-level readings are included only when IncludeWaterLevels is
                            ' True, whereas the measuring points above are shown regardless of
                            ' that flag. AndAlso skips the flag test when the intake has no
                            ' readings.
                            If Intake.WATLevels.Count > 0 AndAlso IncludeWaterLevels Then

                                ChildNode15 = New RadTreeNode
                                If GlobalSettings.sys.Setup = "DK" Then ChildNode15.Text = "Pejlinger" Else ChildNode15.Text = "Water Levels"
                                If DisplayCheckboxes Then ChildNode15.CheckType = CheckType.CheckBox
                                ChildNode15.Value = "WATLevel"
                                ChildNode15.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                ChildNode7.Nodes.Add(ChildNode15)

                                For Each WATLevel As JupiterUtilities3.WATLevel In Intake.WATLevels
                                    ChildNode16 = New RadTreeNode
                                    ' The reading caption is "date level (number)"; a level of 5.1
                                    ' with WATLEVELNO 3 gives "<date> 5.10 (3)".
                                    str = Format(WATLevel.TIMEOFMEAS, "yyyy.MM.dd")
                                    str = str + " " + Format(WATLevel.WATERLEVEL, "0.00")
                                    str = str + " (" + WATLevel.WATLEVELNO.ToString + ")"
                                    ChildNode16.Text = str
                                    If DisplayCheckboxes Then ChildNode16.CheckType = CheckType.CheckBox
                                    ChildNode16.Tag = WATLevel
                                    ChildNode16.Value = WATLevel.GUID
                                    ChildNode15.Nodes.Add(ChildNode16)
                                Next

                            End If


                        Next

                    End If

                    ' Grav pack reuses ChildNode6 and ChildNode7; the intake header and intake
                    ' nodes they held are already attached under this borehole.
                    If Borehole.Gravpacks.Count > 0 Then

                        ChildNode6 = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then ChildNode6.Text = "Gruskastning" Else ChildNode6.Text = "Gravpack"
                        If DisplayCheckboxes Then ChildNode6.CheckType = CheckType.CheckBox
                        ChildNode6.Value = "Gravpack"
                        ChildNode6.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                        ChildNode1.Nodes.Add(ChildNode6)

                        For Each Gravpack As JupiterUtilities3.GravPack In Borehole.Gravpacks
                            ChildNode7 = New RadTreeNode
                            str = Gravpack.GRAVPACKNO.ToString
                            str = str + " " + Format(Gravpack.TOP, "0.00")
                            str = str + " - " + Format(Gravpack.BOTTOM, "0.00")
                            ChildNode7.Text = str
                            If DisplayCheckboxes Then ChildNode7.CheckType = CheckType.CheckBox
                            ChildNode7.Tag = Gravpack
                            ChildNode7.Value = Gravpack.GUID
                            ChildNode6.Nodes.Add(ChildNode7)
                        Next

                    End If

                    ' Grout entries show number, depth interval and MATERIAL.
                    If Borehole.Grouts.Count > 0 Then

                        ChildNode7 = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then ChildNode7.Text = "Pakning" Else ChildNode7.Text = "Grout"
                        If DisplayCheckboxes Then ChildNode7.CheckType = CheckType.CheckBox
                        ChildNode7.Value = "Grout"
                        ChildNode7.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                        ChildNode1.Nodes.Add(ChildNode7)

                        For Each Grout As JupiterUtilities3.Grout In Borehole.Grouts
                            ChildNode8 = New RadTreeNode
                            str = Grout.GROUTNO.ToString
                            str = str + " " + Format(Grout.TOP, "0.00")
                            str = str + " - " + Format(Grout.BOTTOM, "0.00")
                            str = str + " - " + Grout.MATERIAL
                            ChildNode8.Text = str
                            If DisplayCheckboxes Then ChildNode8.CheckType = CheckType.CheckBox
                            ChildNode8.Tag = Grout
                            ChildNode8.Value = Grout.GUID
                            ChildNode7.Nodes.Add(ChildNode8)
                        Next

                    End If

                    ' Abandon-grout entries use the same caption shape as grout, including GROUTNO
                    ' as the leading number.
                    If Borehole.AbandGrouts.Count > 0 Then

                        ChildNode8 = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then ChildNode8.Text = "Sløjfning" Else ChildNode8.Text = "Abandon Grout"
                        If DisplayCheckboxes Then ChildNode8.CheckType = CheckType.CheckBox
                        ChildNode8.Value = "AbandGrout"
                        ChildNode8.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                        ChildNode1.Nodes.Add(ChildNode8)

                        For Each AbandGrout As JupiterUtilities3.AbandGrout In Borehole.AbandGrouts
                            ChildNode9 = New RadTreeNode
                            str = AbandGrout.GROUTNO.ToString
                            str = str + " " + Format(AbandGrout.TOP, "0.00")
                            str = str + " - " + Format(AbandGrout.BOTTOM, "0.00")
                            str = str + " - " + AbandGrout.MATERIAL
                            ChildNode9.Text = str
                            If DisplayCheckboxes Then ChildNode9.CheckType = CheckType.CheckBox
                            ChildNode9.Tag = AbandGrout
                            ChildNode9.Value = AbandGrout.GUID
                            ChildNode8.Nodes.Add(ChildNode9)
                        Next

                    End If

                    ' Soil samples show sample number, rock symbol, depth interval and a shortened
                    ' description.
                    If Borehole.LithSamps.Count > 0 Then

                        ChildNode9 = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then ChildNode9.Text = "Jordprøver" Else ChildNode9.Text = "Soil Samples"
                        If DisplayCheckboxes Then ChildNode9.CheckType = CheckType.CheckBox
                        ChildNode9.Value = "Lithsamp"
                        ChildNode9.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                        ChildNode1.Nodes.Add(ChildNode9)

                        For Each Lithsamp As JupiterUtilities3.LithSamp In Borehole.LithSamps
                            ChildNode10 = New RadTreeNode
                            str = Lithsamp.SAMPLENO.ToString
                            str = str + " " + Lithsamp.ROCKSYMBOL
                            str = str + " " + Format(Lithsamp.TOP, "0.00")
                            str = str + " - " + Format(Lithsamp.BOTTOM, "0.00")
                            ' The description is the result of Utilities.nz over OTHERDESCR and
                            ' TOTALDESCR, converted with CStr and cut by Mid to its first 40
                            ' characters. It is followed by " ..." with a leading space, unlike
                            ' the remark captions, which append "..." directly.
                            str = str + " " + Mid(CStr(Utilities.nz(Lithsamp.OTHERDESCR, Lithsamp.TOTALDESCR)), 1, 40) + " ..."
                            ChildNode10.Text = str
                            If DisplayCheckboxes Then ChildNode10.CheckType = CheckType.CheckBox
                            ChildNode10.Tag = Lithsamp
                            ChildNode10.Value = Lithsamp.GUID
                            ChildNode9.Nodes.Add(ChildNode10)
                        Next

                    End If


                    ' The four stratigraphy-style groups and the deposition-environment group
                    ' share one caption shape: layer number, depth interval, then the two
                    ' classification fields joined by " - ".
                    If Borehole.Lithstras.Count > 0 Then

                        ChildNode14 = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then ChildNode14.Text = "Lithostratigrafi" Else ChildNode14.Text = "Lithstras"
                        If DisplayCheckboxes Then ChildNode14.CheckType = CheckType.CheckBox
                        ChildNode14.Value = "Lithstra"
                        ChildNode14.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                        ChildNode1.Nodes.Add(ChildNode14)

                        For Each Lithstra As JupiterUtilities3.LithStra In Borehole.Lithstras
                            ChildNode15 = New RadTreeNode
                            str = Lithstra.LAYERNO.ToString
                            str = str + " " + Format(Lithstra.TOP, "0.00")
                            str = str + " - " + Format(Lithstra.BOTTOM, "0.00")
                            str = str + " " + Lithstra.LITHOSTRA1 + " - " + Lithstra.LITHOSTRA2
                            ChildNode15.Text = str
                            If DisplayCheckboxes Then ChildNode15.CheckType = CheckType.CheckBox
                            ChildNode15.Tag = Lithstra
                            ChildNode15.Value = Lithstra.GUID
                            ChildNode14.Nodes.Add(ChildNode15)
                        Next

                    End If


                    If Borehole.ChroStras.Count > 0 Then

                        ChildNode15 = New RadTreeNode
                        ' Both language settings produce the same caption for this header, and the
                        ' same holds for the climatostratigraphy, deposition-environment and
                        ' biostratigraphy headers below.
                        If GlobalSettings.sys.Setup = "DK" Then ChildNode15.Text = "Kronostratigrafi" Else ChildNode15.Text = "Kronostratigrafi"
                        If DisplayCheckboxes Then ChildNode15.CheckType = CheckType.CheckBox
                        ChildNode15.Value = "Chrostra"
                        ChildNode15.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                        ChildNode1.Nodes.Add(ChildNode15)

                        For Each Chrostra As JupiterUtilities3.ChroStra In Borehole.ChroStras
                            ChildNode16 = New RadTreeNode
                            str = Chrostra.LAYERNO.ToString
                            str = str + " " + Format(Chrostra.TOP, "0.00")
                            str = str + " - " + Format(Chrostra.BOTTOM, "0.00")
                            str = str + " " + Chrostra.CHRONSTRA1 + " - " + Chrostra.CHRONSTRA2
                            ChildNode16.Text = str
                            If DisplayCheckboxes Then ChildNode16.CheckType = CheckType.CheckBox
                            ChildNode16.Tag = Chrostra
                            ChildNode16.Value = Chrostra.GUID
                            ChildNode15.Nodes.Add(ChildNode16)
                        Next

                    End If

                    If Borehole.ClimStras.Count > 0 Then

                        ChildNode16 = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then ChildNode16.Text = "Klimatostratigrafi" Else ChildNode16.Text = "Klimatostratigrafi"
                        If DisplayCheckboxes Then ChildNode16.CheckType = CheckType.CheckBox
                        ChildNode16.Value = "Climstra"
                        ChildNode16.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                        ChildNode1.Nodes.Add(ChildNode16)

                        For Each Climstra As JupiterUtilities3.ClimStra In Borehole.ClimStras
                            ' Layer entries here reuse ChildNode5; the nodes that variable held
                            ' earlier for this borehole are already attached and are not changed.
                            ChildNode5 = New RadTreeNode
                            str = Climstra.LAYERNO.ToString
                            str = str + " " + Format(Climstra.TOP, "0.00")
                            str = str + " - " + Format(Climstra.BOTTOM, "0.00")
                            str = str + " " + Climstra.CLIMASTRA1 + " - " + Climstra.CLIMASTRA2
                            ChildNode5.Text = str
                            If DisplayCheckboxes Then ChildNode5.CheckType = CheckType.CheckBox
                            ChildNode5.Tag = Climstra
                            ChildNode5.Value = Climstra.GUID
                            ChildNode16.Nodes.Add(ChildNode5)
                        Next

                    End If

                    If Borehole.DeposEnvs.Count > 0 Then

                        ' ChildNode17 and ChildNode18 are first used here, so the
                        ' deposition-environment header and its entries do not share variables
                        ' with the earlier groups.
                        ChildNode17 = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then ChildNode17.Text = "Dannelsesmiljø" Else ChildNode17.Text = "Dannelsesmiljø"
                        If DisplayCheckboxes Then ChildNode17.CheckType = CheckType.CheckBox
                        ChildNode17.Value = "Deposenv"
                        ChildNode17.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                        ChildNode1.Nodes.Add(ChildNode17)

                        For Each Deposenv As JupiterUtilities3.DeposEnv In Borehole.DeposEnvs
                            ChildNode18 = New RadTreeNode
                            str = Deposenv.LAYERNO.ToString
                            str = str + " " + Format(Deposenv.TOP, "0.00")
                            str = str + " - " + Format(Deposenv.BOTTOM, "0.00")
                            str = str + " " + Deposenv.MAINFACIE1 + " - " + Deposenv.MAINFACIE2
                            ChildNode18.Text = str
                            If DisplayCheckboxes Then ChildNode18.CheckType = CheckType.CheckBox
                            ChildNode18.Tag = Deposenv
                            ChildNode18.Value = Deposenv.GUID
                            ChildNode17.Nodes.Add(ChildNode18)
                        Next

                    End If

                    If Borehole.BioStras.Count > 0 Then

                        ' The biostratigraphy header reuses ChildNode18, whose
                        ' deposition-environment entries are already in the tree.
                        ChildNode18 = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then ChildNode18.Text = "Biostratigrafi" Else ChildNode18.Text = "Biostratigrafi"
                        If DisplayCheckboxes Then ChildNode18.CheckType = CheckType.CheckBox
                        ChildNode18.Value = "Biostra"
                        ChildNode18.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                        ChildNode1.Nodes.Add(ChildNode18)

                        For Each Biostra As JupiterUtilities3.BioStra In Borehole.BioStras
                            ChildNode19 = New RadTreeNode
                            str = Biostra.LAYERNO.ToString
                            str = str + " " + Format(Biostra.TOP, "0.00")
                            str = str + " - " + Format(Biostra.BOTTOM, "0.00")
                            str = str + " " + Biostra.BIOSTRA1 + " - " + Biostra.BIOSTRA2
                            ChildNode19.Text = str
                            If DisplayCheckboxes Then ChildNode19.CheckType = CheckType.CheckBox
                            ChildNode19.Tag = Biostra
                            ChildNode19.Value = Biostra.GUID
                            ChildNode18.Nodes.Add(ChildNode19)
                        Next

                    End If

                    '-------------------------------------------------------------------------------------
                    ' Water Samples 

                    If Borehole.GRWChemSamples.Count > 0 AndAlso IncludeAnalysisSamples Then

                        ' Borehole water samples require both a non-empty collection and
                        ' IncludeAnalysisSamples; with the flag False they are omitted together
                        ' with their remarks and analyses.
                        ChildNode19 = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then ChildNode19.Text = "Analyseprøver - Vand" Else ChildNode19.Text = "Water Samples"
                        If DisplayCheckboxes Then ChildNode19.CheckType = CheckType.CheckBox
                        ChildNode19.Value = "GrwChemSample"
                        ChildNode19.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                        ChildNode1.Nodes.Add(ChildNode19)

                        For Each Sample As JupiterUtilities3.GRWChemSample In Borehole.GRWChemSamples

                            ChildNode20 = New RadTreeNode
                            ' The caption is "SAMPLEID PROJECT - date", the same shape as the
                            ' plant water samples.
                            str = Sample.SAMPLEID
                            str = str + " " + Sample.PROJECT
                            str = str + " - " + Format(Sample.SAMPLEDATE, "yyyy.MM.dd")
                            ChildNode20.Text = str
                            If DisplayCheckboxes Then ChildNode20.CheckType = CheckType.CheckBox
                            ChildNode20.Tag = Sample
                            ChildNode20.Value = Sample.GUID
                            ChildNode19.Nodes.Add(ChildNode20)

                            ' Remarks go directly under the sample node, ahead of the analyses
                            ' header.
                            If Sample.GRWSampleRemarks.Count > 0 Then
                                ChildNode21 = New RadTreeNode
                                If GlobalSettings.sys.Setup = "DK" Then ChildNode21.Text = "Bemærkninger" Else ChildNode21.Text = "Remarks"
                                If DisplayCheckboxes Then ChildNode21.CheckType = CheckType.CheckBox
                                ChildNode21.Value = "GRWSampleRemark"
                                ChildNode21.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                ChildNode20.Nodes.Add(ChildNode21)
                                For Each remark As JupiterUtilities3.GRWSampleRemark In Sample.GRWSampleRemarks
                                    ChildNode22 = New RadTreeNode
                                    ChildNode22.Text = remark.REMARKID.ToString + " - " + remark.REMARKTYPE + " - " + Mid(remark.REMARK, 1, 40) + "..."
                                    If DisplayCheckboxes Then ChildNode22.CheckType = CheckType.CheckBox
                                    ChildNode22.Tag = remark
                                    ChildNode22.Value = remark.GUID
                                    ChildNode21.Nodes.Add(ChildNode22)
                                Next
                            End If

                            If Sample.GRWChemAnalyses.Count > 0 Then
                                ChildNode23 = New RadTreeNode
                                ' This analyses header reads "Analysis Values" in English, while
                                ' the plant and soil/air branches use "Analyses"; the Danish
                                ' caption is the same in all of them.
                                If GlobalSettings.sys.Setup = "DK" Then ChildNode23.Text = "Analyseværdier" Else ChildNode23.Text = "Analysis Values"
                                If DisplayCheckboxes Then ChildNode23.CheckType = CheckType.CheckBox
                                ChildNode23.Value = "GRWChemAnalysis"
                                ChildNode23.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                ChildNode20.Nodes.Add(ChildNode23)
                                For Each CompoundValue As JupiterUtilities3.GRWChemAnalysis In Sample.GRWChemAnalyses
                                    ChildNode24 = New RadTreeNode
                                    ' Compounds are shown by number only, zero-padded to four
                                    ' digits.
                                    ChildNode24.Text = Format(CompoundValue.COMPOUNDNO, "0000")
                                    If DisplayCheckboxes Then ChildNode24.CheckType = CheckType.CheckBox
                                    ChildNode24.Tag = CompoundValue
                                    ChildNode24.Value = CompoundValue.GUID
                                    ChildNode23.Nodes.Add(ChildNode24)
                                Next
                            End If

                        Next

                    End If

                    '-------------------------------------------------------------------------------------
                    ' Soil Samples 

                    If Borehole.GRWSoilSamples.Count > 0 AndAlso IncludeAnalysisSamples Then

                        ' Borehole soil analysis samples are a separate group from the Soil
                        ' Samples layer group above, and they are gated by IncludeAnalysisSamples.
                        ChildNode26 = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then ChildNode26.Text = "Analyseprøver - Jord" Else ChildNode26.Text = "Soil Analysis Samples"
                        If DisplayCheckboxes Then ChildNode26.CheckType = CheckType.CheckBox
                        ChildNode26.Value = "GrwSoilSample"
                        ChildNode26.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                        ChildNode1.Nodes.Add(ChildNode26)

                        For Each Sample As JupiterUtilities3.GRWSoilSample In Borehole.GRWSoilSamples
                            ChildNode27 = New RadTreeNode
                            str = Sample.SAMPLEID
                            str = str + " " + Sample.PROJECT
                            ' Soil analysis samples are labelled by depth instead of date:
                            ' SAMPLETOP uses two decimals, so SAMPLEID 7, PROJECT "P1" and top 2.5
                            ' give "7 P1 - 2.50".
                            str = str + " - " + Format(Sample.SAMPLETOP, "0.00")
                            ChildNode27.Text = str
                            If DisplayCheckboxes Then ChildNode27.CheckType = CheckType.CheckBox
                            ChildNode27.Tag = Sample
                            ChildNode27.Value = Sample.GUID
                            ChildNode26.Nodes.Add(ChildNode27)

                            If Sample.GRWSoilSampleRemarks.Count > 0 Then
                                ' ChildNode28 to ChildNode31 are shared by this soil branch and
                                ' the air branch below. Each branch finishes adding its nodes
                                ' before the next one starts, so the reuse leaves earlier nodes in
                                ' place.
                                ChildNode28 = New RadTreeNode
                                If GlobalSettings.sys.Setup = "DK" Then ChildNode28.Text = "Bemærkninger" Else ChildNode28.Text = "Remarks"
                                If DisplayCheckboxes Then ChildNode28.CheckType = CheckType.CheckBox
                                ChildNode28.Value = "GRWSoilSampleRemark"
                                ChildNode28.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                ChildNode27.Nodes.Add(ChildNode28)
                                For Each remark As JupiterUtilities3.GRWSoilSampleRemark In Sample.GRWSoilSampleRemarks
                                    ChildNode29 = New RadTreeNode
                                    ChildNode29.Text = remark.REMARKID.ToString + " - " + remark.REMARKTYPE + " - " + Mid(remark.REMARK, 1, 40) + "..."
                                    If DisplayCheckboxes Then ChildNode29.CheckType = CheckType.CheckBox
                                    ChildNode29.Tag = remark
                                    ChildNode29.Value = remark.GUID
                                    ChildNode28.Nodes.Add(ChildNode29)
                                Next
                            End If

                            If Sample.GRWSoilAnalyses.Count > 0 Then
                                ChildNode30 = New RadTreeNode
                                If GlobalSettings.sys.Setup = "DK" Then ChildNode30.Text = "Analyseværdier" Else ChildNode30.Text = "Analyses"
                                If DisplayCheckboxes Then ChildNode30.CheckType = CheckType.CheckBox
                                ChildNode30.Value = "GRWSoilAnalysis"
                                ChildNode30.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                ChildNode27.Nodes.Add(ChildNode30)
                                ' Each soil analysis node carries its compound number padded to
                                ' four digits, with the record in Tag and its GUID in Value.
                                For Each Analysis As JupiterUtilities3.GRWSoilAnalysis In Sample.GRWSoilAnalyses
                                    ChildNode31 = New RadTreeNode
                                    ChildNode31.Text = Format(Analysis.COMPOUNDNO, "0000")
                                    If DisplayCheckboxes Then ChildNode31.CheckType = CheckType.CheckBox
                                    ChildNode31.Tag = Analysis
                                    ChildNode31.Value = Analysis.GUID
                                    ChildNode30.Nodes.Add(ChildNode31)
                                Next
                            End If

                        Next

                    End If

                    '-------------------------------------------------------------------------------------
                    ' Air Samples 

                    If Borehole.GRWAirSamples.Count > 0 AndAlso IncludeAnalysisSamples Then

                        ' Borehole air samples follow the water-sample layout: the sample node,
                        ' then a remarks header and an analyses header beneath it.
                        ChildNode32 = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then ChildNode32.Text = "Analyseprøver - Luft" Else ChildNode32.Text = "Air Samples"
                        If DisplayCheckboxes Then ChildNode32.CheckType = CheckType.CheckBox
                        ChildNode32.Value = "GrwAirSample"
                        ChildNode32.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                        ChildNode1.Nodes.Add(ChildNode32)

                        For Each Sample As JupiterUtilities3.GRWAirSample In Borehole.GRWAirSamples
                            ChildNode33 = New RadTreeNode
                            str = Sample.SAMPLEID
                            str = str + " " + Sample.PROJECT
                            str = str + " - " + Format(Sample.SAMPLEDATE, "yyyy.MM.dd")
                            ChildNode33.Text = str
                            If DisplayCheckboxes Then ChildNode33.CheckType = CheckType.CheckBox
                            ChildNode33.Tag = Sample
                            ChildNode33.Value = Sample.GUID
                            ChildNode32.Nodes.Add(ChildNode33)

                            If Sample.GRWAirSampleRemarks.Count > 0 Then
                                ' This remarks header reuses ChildNode28 from the soil branch
                                ' above; the soil remarks header is already attached to its own
                                ' sample.
                                ChildNode28 = New RadTreeNode
                                If GlobalSettings.sys.Setup = "DK" Then ChildNode28.Text = "Bemærkninger" Else ChildNode28.Text = "Remarks"
                                If DisplayCheckboxes Then ChildNode28.CheckType = CheckType.CheckBox
                                ChildNode28.Value = "GRWAirSampleRemark"
                                ChildNode28.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                ChildNode33.Nodes.Add(ChildNode28)
                                For Each remark As JupiterUtilities3.GRWAirSampleRemark In Sample.GRWAirSampleRemarks
                                    ChildNode29 = New RadTreeNode
                                    ChildNode29.Text = remark.REMARKID.ToString + " - " + remark.REMARKTYPE + " - " + Mid(remark.REMARK, 1, 40) + "..."
                                    If DisplayCheckboxes Then ChildNode29.CheckType = CheckType.CheckBox
                                    ChildNode29.Tag = remark
                                    ChildNode29.Value = remark.GUID
                                    ChildNode28.Nodes.Add(ChildNode29)
                                Next
                            End If

                            If Sample.GRWAirAnalyses.Count > 0 Then
                                ' The air analyses header likewise reuses ChildNode30, and its
                                ' entries reuse ChildNode31.
                                ChildNode30 = New RadTreeNode
                                If GlobalSettings.sys.Setup = "DK" Then ChildNode30.Text = "Analyseværdier" Else ChildNode30.Text = "Analyses"
                                If DisplayCheckboxes Then ChildNode30.CheckType = CheckType.CheckBox
                                ChildNode30.Value = "GRWAirAnalysis"
                                ChildNode30.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                ChildNode33.Nodes.Add(ChildNode30)
                                For Each Analysis As JupiterUtilities3.GRWAirAnalysis In Sample.GRWAirAnalyses
                                    ChildNode31 = New RadTreeNode
                                    ChildNode31.Text = Format(Analysis.COMPOUNDNO, "0000")
                                    If DisplayCheckboxes Then ChildNode31.CheckType = CheckType.CheckBox
                                    ChildNode31.Tag = Analysis
                                    ChildNode31.Value = Analysis.GUID
                                    ChildNode30.Nodes.Add(ChildNode31)
                                Next
                            End If

                        Next

                    End If

                Next

                ' Only the Boreholes group is opened; each borehole and its sub-groups stay
                ' collapsed.
                Node.Expand()

            End If

            ' Sample Sites group: each site can hold water, soil and air analysis samples, all
            ' gated by IncludeAnalysisSamples. With the flag False, every site is a leaf node with
            ' no sub-groups.
            If JupiterList.SampleSites.Count > 0 Then

                Dim Node As New RadTreeNode
                If GlobalSettings.sys.Setup = "DK" Then Node.Text = "Prøvesteder" Else Node.Text = "Sample Sites"
                If DisplayCheckboxes Then Node.CheckType = CheckType.CheckBox
                Node.Value = "SampleSite"
                Node.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                Node1.Nodes.Add(Node)

                For Each _SampleSite As JupiterUtilities3.SampleSite In JupiterList.SampleSites

                    ChildNode1 = New RadTreeNode
                    ' The caption is SAMPLESITEID followed by " - " and the result of Utilities.nz
                    ' over SAMPLESITENAME and SAMPLESITEADDRESS; Trim then strips surrounding
                    ' spaces.
                    str = _SampleSite.SAMPLESITEID.ToString + " - " + Utilities.nz(_SampleSite.SAMPLESITENAME, _SampleSite.SAMPLESITEADDRESS)
                    ChildNode1.Text = Trim(str)
                    If DisplayCheckboxes Then ChildNode1.CheckType = CheckType.CheckBox

                    ChildNode1.Tag = _SampleSite
                    ChildNode1.Value = _SampleSite.GUID
                    Node.Nodes.Add(ChildNode1)

                    ' Water samples under a site use the same sample, remarks and analyses layout
                    ' as the plant and borehole branches.
                    If _SampleSite.POIWaterSamples.Count > 0 AndAlso IncludeAnalysisSamples Then

                        ChildNode2 = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then ChildNode2.Text = "Analyseprøver - Vand" Else ChildNode2.Text = "Water Samples"
                        If DisplayCheckboxes Then ChildNode2.CheckType = CheckType.CheckBox
                        ChildNode2.Value = "POIWaterSample"
                        ChildNode2.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                        ChildNode1.Nodes.Add(ChildNode2)

                        For Each Sample As JupiterUtilities3.POIWaterSample In _SampleSite.POIWaterSamples

                            ChildNode3 = New RadTreeNode
                            str = Sample.SAMPLEID
                            str = str + " " + Sample.PROJECT
                            str = str + " - " + Format(Sample.SAMPLEDATE, "yyyy.MM.dd")
                            ChildNode3.Text = str
                            If DisplayCheckboxes Then ChildNode3.CheckType = CheckType.CheckBox
                            ChildNode3.Tag = Sample
                            ChildNode3.Value = Sample.GUID
                            ChildNode2.Nodes.Add(ChildNode3)

                            ' Remarks under a site water sample are cut to 40 characters and
                            ' always end in "...".
                            If Sample.POIWaterSampleRemarks.Count > 0 Then
                                ChildNode4 = New RadTreeNode
                                If GlobalSettings.sys.Setup = "DK" Then ChildNode4.Text = "Bemærkninger" Else ChildNode4.Text = "Remarks"
                                If DisplayCheckboxes Then ChildNode4.CheckType = CheckType.CheckBox
                                ChildNode4.Value = "POIWaterSampleRemark"
                                ChildNode4.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                ChildNode3.Nodes.Add(ChildNode4)
                                For Each remark As JupiterUtilities3.POIWaterSampleRemark In Sample.POIWaterSampleRemarks
                                    ChildNode5 = New RadTreeNode
                                    ChildNode5.Text = remark.REMARKID.ToString + " - " + remark.REMARKTYPE + " - " + Mid(remark.REMARK, 1, 40) + "..."
                                    If DisplayCheckboxes Then ChildNode5.CheckType = CheckType.CheckBox
                                    ChildNode5.Tag = remark
                                    ChildNode5.Value = remark.GUID
                                    ChildNode4.Nodes.Add(ChildNode5)
                                Next
                            End If

                            If Sample.POIWaterAnalyses.Count > 0 Then
                                ChildNode4 = New RadTreeNode
                                ' As in the borehole water branch, the English caption here is
                                ' "Analysis Values".
                                If GlobalSettings.sys.Setup = "DK" Then ChildNode4.Text = "Analyseværdier" Else ChildNode4.Text = "Analysis Values"
                                If DisplayCheckboxes Then ChildNode4.CheckType = CheckType.CheckBox
                                ChildNode4.Value = "POIWaterAnalysis"
                                ChildNode4.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                ChildNode3.Nodes.Add(ChildNode4)
                                For Each Analysis As JupiterUtilities3.POIWaterAnalysis In Sample.POIWaterAnalyses
                                    ChildNode5 = New RadTreeNode
                                    ChildNode5.Text = Format(Analysis.COMPOUNDNO, "0000")
                                    If DisplayCheckboxes Then ChildNode5.CheckType = CheckType.CheckBox
                                    ChildNode5.Tag = Analysis
                                    ChildNode5.Value = Analysis.GUID
                                    ChildNode4.Nodes.Add(ChildNode5)
                                Next
                            End If

                        Next

                    End If

                    ' Soil samples under a site reuse ChildNode5 as their header; the water-sample
                    ' entries that variable held are already attached.
                    If _SampleSite.POISoilSamples.Count > 0 AndAlso IncludeAnalysisSamples Then

                        ChildNode5 = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then ChildNode5.Text = "Analyseprøver - Jord" Else ChildNode5.Text = "Soil Samples"
                        If DisplayCheckboxes Then ChildNode5.CheckType = CheckType.CheckBox
                        ChildNode5.Value = "POISoilSample"
                        ChildNode5.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                        ChildNode1.Nodes.Add(ChildNode5)

                        For Each Sample As JupiterUtilities3.POISoilSample In _SampleSite.POISoilSamples

                            ChildNode6 = New RadTreeNode
                            str = Sample.SAMPLEID
                            str = str + " " + Sample.PROJECT
                            ' Like borehole soil samples, site soil samples show the sampling
                            ' depth with two decimals instead of a date.
                            str = str + " - " + Format(Sample.SAMPLETOP, "0.00")
                            ChildNode6.Text = str
                            If DisplayCheckboxes Then ChildNode6.CheckType = CheckType.CheckBox
                            ChildNode6.Tag = Sample
                            ChildNode6.Value = Sample.GUID
                            ChildNode5.Nodes.Add(ChildNode6)

                            If Sample.POISoilSampleRemarks.Count > 0 Then
                                ChildNode7 = New RadTreeNode
                                If GlobalSettings.sys.Setup = "DK" Then ChildNode7.Text = "Bemærkninger" Else ChildNode7.Text = "Remarks"
                                If DisplayCheckboxes Then ChildNode7.CheckType = CheckType.CheckBox
                                ChildNode7.Value = "POISoilSampleRemark"
                                ChildNode7.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                ChildNode6.Nodes.Add(ChildNode7)
                                For Each remark As JupiterUtilities3.POISoilSampleRemark In Sample.POISoilSampleRemarks
                                    ChildNode8 = New RadTreeNode
                                    ChildNode8.Text = remark.REMARKID.ToString + " - " + remark.REMARKTYPE + " - " + Mid(remark.REMARK, 1, 40) + "..."
                                    If DisplayCheckboxes Then ChildNode8.CheckType = CheckType.CheckBox
                                    ChildNode8.Tag = remark
                                    ChildNode8.Value = remark.GUID
                                    ChildNode7.Nodes.Add(ChildNode8)
                                Next
                            End If

                            ' The analyses header for site soil samples is held in ChildNode9 and
                            ' its entries in ChildNode10.
                            If Sample.POISoilAnalyses.Count > 0 Then
                                ChildNode9 = New RadTreeNode
                                If GlobalSettings.sys.Setup = "DK" Then ChildNode9.Text = "Analyseværdier" Else ChildNode9.Text = "Analyses"
                                If DisplayCheckboxes Then ChildNode9.CheckType = CheckType.CheckBox
                                ChildNode9.Value = "POISoilAnalysis"
                                ChildNode9.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                ChildNode6.Nodes.Add(ChildNode9)
                                For Each Analysis As JupiterUtilities3.POISoilAnalysis In Sample.POISoilAnalyses
                                    ChildNode10 = New RadTreeNode
                                    ChildNode10.Text = Format(Analysis.COMPOUNDNO, "0000")
                                    If DisplayCheckboxes Then ChildNode10.CheckType = CheckType.CheckBox
                                    ChildNode10.Tag = Analysis
                                    ChildNode10.Value = Analysis.GUID
                                    ChildNode9.Nodes.Add(ChildNode10)
                                Next
                            End If

                        Next

                    End If

                    ' Air samples under a site start a new header in ChildNode10; the
                    ' soil-analysis entries previously held by that variable stay where they were
                    ' added.
                    If _SampleSite.POIAirSamples.Count > 0 AndAlso IncludeAnalysisSamples Then

                        ChildNode10 = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then ChildNode10.Text = "Analyseprøver - Luft" Else ChildNode10.Text = "Air Samples"
                        If DisplayCheckboxes Then ChildNode10.CheckType = CheckType.CheckBox
                        ChildNode10.Value = "POIAirSample"
                        ChildNode10.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                        ChildNode1.Nodes.Add(ChildNode10)

                        For Each Sample As JupiterUtilities3.POIAirSample In _SampleSite.POIAirSamples

                            ChildNode11 = New RadTreeNode
                            str = Sample.SAMPLEID
                            str = str + " " + Sample.PROJECT
                            str = str + " - " + Format(Sample.SAMPLEDATE, "yyyy.MM.dd")
                            ChildNode11.Text = str
                            If DisplayCheckboxes Then ChildNode11.CheckType = CheckType.CheckBox
                            ChildNode11.Tag = Sample
                            ChildNode11.Value = Sample.GUID
                            ChildNode10.Nodes.Add(ChildNode11)

                            ' Remarks for site air samples use ChildNode12 and ChildNode13, with
                            ' the same 40-character cut as the other remark captions.
                            If Sample.POIAirSampleRemarks.Count > 0 Then
                                ChildNode12 = New RadTreeNode
                                If GlobalSettings.sys.Setup = "DK" Then ChildNode12.Text = "Bemærkninger" Else ChildNode12.Text = "Remarks"
                                If DisplayCheckboxes Then ChildNode12.CheckType = CheckType.CheckBox
                                ChildNode12.Value = "POIAirSampleRemark"
                                ChildNode12.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                ChildNode11.Nodes.Add(ChildNode12)
                                For Each remark As JupiterUtilities3.POIAirSampleRemark In Sample.POIAirSampleRemarks
                                    ChildNode13 = New RadTreeNode
                                    ChildNode13.Text = remark.REMARKID.ToString + " - " + remark.REMARKTYPE + " - " + Mid(remark.REMARK, 1, 40) + "..."
                                    If DisplayCheckboxes Then ChildNode13.CheckType = CheckType.CheckBox
                                    ChildNode13.Tag = remark
                                    ChildNode13.Value = remark.GUID
                                    ChildNode12.Nodes.Add(ChildNode13)
                                Next
                            End If

                            ' Site air analyses are listed by four-digit compound number under
                            ' their own header next to the remarks.
                            If Sample.POIAirAnalyses.Count > 0 Then
                                ChildNode14 = New RadTreeNode
                                If GlobalSettings.sys.Setup = "DK" Then ChildNode14.Text = "Analyseværdier" Else ChildNode14.Text = "Analyses"
                                If DisplayCheckboxes Then ChildNode14.CheckType = CheckType.CheckBox
                                ChildNode14.Value = "POIAirAnalysis"
                                ChildNode14.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                ChildNode11.Nodes.Add(ChildNode14)
                                For Each Analysis As JupiterUtilities3.POIAirAnalysis In Sample.POIAirAnalyses
                                    ChildNode15 = New RadTreeNode
                                    ChildNode15.Text = Format(Analysis.COMPOUNDNO, "0000")
                                    If DisplayCheckboxes Then ChildNode15.CheckType = CheckType.CheckBox
                                    ChildNode15.Tag = Analysis
                                    ChildNode15.Value = Analysis.GUID
                                    ChildNode14.Nodes.Add(ChildNode15)
                                Next
                            End If

                        Next

                    End If

                Next

                ' Only the Sample Sites group is opened; the individual sites stay collapsed.
                Node.Expand()

            End If

            ' This final expansion also covers lists without localities, because the earlier
            ' Node1.Expand runs only inside the Localities branch. With every collection empty,
            ' the tree shows just the expanded root.
            Node1.Expand()

        Catch ex As Exception
            ' ex.ToString includes the exception type, message and stack trace; after the box is
            ' closed, control continues into Finally and the method returns normally.
            MsgBox(ex.ToString)
        Finally
            ' Runs after success and after an error alike, so the main form's status text always
            ' ends as "Finished ..." and ProgressEnd is called once per call of this method.
            GlobalSettings.cFormMain.Msg.Text = "Finished ..."
            GlobalSettings.cFormMain.ProgressEnd()
        End Try

    End Sub


End Class
