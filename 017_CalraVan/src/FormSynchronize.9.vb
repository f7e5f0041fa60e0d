' Fills a Telerik RadTreeView with a hierarchy built from in-memory lists of localities, boreholes
' and sample sites, so each record and its sub-records can be shown and, optionally, ticked.
' LoadJupiterTree does all of the work. It clears the tree, adds one bold root node, then adds a
' group node for each non-empty list and walks each record down through its nested arrays. Every
' item node gets a JupiterObject Tag wrapping its source record and a prefixed Value string, while
' group headers get a "Jupiter$…" Value and no Tag. Labels switch between two fixed texts on
' GlobalSettings.sys.Setup, analysis captions come from the form's Projects1 when it is set, and
' the main form's status and progress are closed whether or not an exception occurs; Option
' Compare Text makes every string comparison here ignore case.
Option Compare Text

Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports Telerik.WinControls.Data
Imports Telerik.WinControls

Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports System.Linq
Imports Telerik.WinControls.Charting

Imports DBUtilities
Imports PointUtilities
Imports JupiterUtilities2
Imports MailUtilities3
Imports TelerikData

Partial Public Class FormSynchronize
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Rebuilds TreeView from scratch out of the three lists. None of the lists may be Nothing,
    ''' because their Count is read directly; the NullReferenceException would reach the Catch only
    ''' after the root node is added. Empty lists are fine, since their group is simply left out.
    ''' DisplayCheckboxes decides checkboxes on every node below the root, while the root always
    ''' gets one. DBShort appears only in the root's caption.
    ''' </summary>
    Private Sub LoadJupiterTree(TreeView As RadTreeView, DBShort As String, Localities As List(Of JupiterUtilities2.Locality), Boreholes As List(Of JupiterUtilities2.JBorehole), SampleSites As List(Of JupiterUtilities2.SampleSite), Optional DisplayCheckboxes As Boolean = True)

        ' Tekst is reused as the caption buffer for every node, so each branch assigns it fresh
        ' before appending to it. The document loop resets it to an empty string because both of
        ' its parts are optional.
        Dim Tekst As String
        ' i walks the outer arrays of a record and ii the arrays nested inside them (screens, MPs,
        ' water levels, analysis values). The two must stay separate, because the intake loop
        ' keeps using i while ii scans the per-intake arrays.
        Dim i, ii As Integer
        ' n counts localities as they are added and is used only to single out the first one for
        ' expansion.
        Dim n As Integer = 0
        Try
            ' Clearing first means a second call on the same tree replaces the old hierarchy
            ' instead of appending a second root.
            TreeView.Nodes.Clear()
            Dim nodeDB As RadTreeNode = New RadTreeNode
            ' The caption suffix is chosen from the control's Name. A tree named DBTree1 gets
            ' "(Fra Database)" and any other tree, whatever its name, gets "(Til Database)". Under
            ' Option Compare Text, a name that differs only in case still matches.
            If CStr(TreeView.Name) = "DBTree1" Then
                nodeDB.Text = DBShort & " (Fra Database)"
            Else
                nodeDB.Text = DBShort & " (Til Database)"
            End If
            ' The root's checkbox is set unconditionally, unlike every node beneath it, so with
            ' DisplayCheckboxes False the root is the only checkable node.
            nodeDB.CheckType = CheckType.CheckBox
            ' Root and group nodes carry a "Jupiter$" Value and no Tag, which is what
            ' distinguishes them from the item nodes built further down.
            nodeDB.Value = "Jupiter$Locations"
            ' Each header node gets its own new bold Segoe UI 8.25-point Font instance, while item
            ' nodes keep the tree's default font.
            nodeDB.Font = New Drawing.Font("Segoe UI", 8.25!, Drawing.FontStyle.Bold)
            TreeView.Nodes.Add(nodeDB)
            ' The whole locality branch, header included, is skipped when the list is empty, so
            ' the root can end up with only the borehole or sample site branches.
            If Localities.Count > 0 Then
                ' Lokaliteter
                Dim nodeLokaliteter As RadTreeNode = New RadTreeNode
                ' Every two-language label in this method follows the same rule. The first text is
                ' used when Setup equals "DK" (case-insensitively here), and the English text is
                ' used for any other value, including an empty one.
                If GlobalSettings.sys.Setup = "DK" Then
                    nodeLokaliteter.Text = "Lokaliteter"
                Else
                    nodeLokaliteter.Text = "Localities"
                End If
                If DisplayCheckboxes Then nodeLokaliteter.CheckType = CheckType.CheckBox
                nodeLokaliteter.Value = "Jupiter$Locality"
                nodeLokaliteter.Font = New Drawing.Font("Segoe UI", 8.25!, Drawing.FontStyle.Bold)
                nodeDB.Nodes.Add(nodeLokaliteter)

                ' Localities appear in the order of the list, and nothing is sorted.
                For Each Lok As JupiterUtilities2.Locality In Localities

                    ' n is incremented before the node is built, so the first locality sees n = 1.
                    n += 1
                    'Add Locality Node
                    Dim nodeLokalitet As RadTreeNode = New RadTreeNode
                    ' With an identifier, the caption reads ident, " - ", the nz result of title
                    ' and address, then the numeric id in parentheses. For LocalityId 17 and ident
                    ' "AB" it becomes "AB - <nz result> (17)"; without an ident it becomes "17 -
                    ' <nz result>". A Nothing ident compares equal to "" in Visual Basic, so it
                    ' takes the second form.
                    If Lok.LocalityContent.localityIdent <> "" Then
                        Tekst = Lok.LocalityContent.localityIdent + " - " + Utilities.Strings.nz(Lok.LocalityContent.title, Lok.LocalityContent.address) + " (" + CStr(Lok.LocalityId) + ")"
                    Else
                        Tekst = CStr(Lok.LocalityId) + " - " + Utilities.Strings.nz(Lok.LocalityContent.title, Lok.LocalityContent.address)
                    End If
                    nodeLokalitet.Text = Tekst

                    If DisplayCheckboxes Then nodeLokalitet.CheckType = CheckType.CheckBox
                    ' The Tag holds the source Locality wrapped in a JupiterObject, linking the
                    ' node back to its record. The Value "LOC" plus the id, e.g. "LOC17", is the
                    ' node's string key.
                    nodeLokalitet.Tag = New JupiterObject(Lok)
                    nodeLokalitet.Value = "LOC" & Lok.LocalityId.ToString
                    nodeLokaliteter.Nodes.Add(nodeLokalitet)
                    ' Tilknyttede Boringer
                    If Not IsNothing(Lok.LocalityContent.borholeNos) AndAlso Lok.LocalityContent.borholeNos.Length > 0 Then
                        Dim nodeBoreholeNos As RadTreeNode = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then
                            nodeBoreholeNos.Text = "Tilknyttede Boringer"
                        Else
                            nodeBoreholeNos.Text = "Attached Boreholes"
                        End If
                        If DisplayCheckboxes Then nodeBoreholeNos.CheckType = CheckType.CheckBox
                        nodeBoreholeNos.Value = "Jupiter$BoreholeNo"
                        nodeBoreholeNos.Font = New Drawing.Font("Segoe UI", 8.25!, Drawing.FontStyle.Bold)
                        nodeLokalitet.Nodes.Add(nodeBoreholeNos)
                        ' Each entry is a plain borehole number string used three ways: as
                        ' caption, as Value and wrapped in the Tag. These Values therefore carry
                        ' no prefix, just like the top-level borehole nodes.
                        For i = 0 To Lok.LocalityContent.borholeNos.Length - 1
                            Dim nodeBoreholeNo As RadTreeNode = New RadTreeNode
                            nodeBoreholeNo.Text = Lok.LocalityContent.borholeNos(i)
                            If DisplayCheckboxes Then nodeBoreholeNo.CheckType = CheckType.CheckBox
                            nodeBoreholeNo.Tag = New JupiterObject(Lok.LocalityContent.borholeNos(i))
                            nodeBoreholeNo.Value = Lok.LocalityContent.borholeNos(i)
                            nodeBoreholeNos.Nodes.Add(nodeBoreholeNo)
                        Next
                        ' This call sits inside the borehole-number block, so the first locality
                        ' is expanded only when it has attached borehole numbers. Later
                        ' localities, and a first one without such numbers, stay collapsed.
                        If n = 1 Then nodeLokalitet.Expand()
                    End If
                    ' Tilknyttede Prøvesteder
                    If Not IsNothing(Lok.LocalityContent.sampleSiteIds) AndAlso Lok.LocalityContent.sampleSiteIds.Length > 0 Then
                        Dim nodeSiteSiteIds As RadTreeNode = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then
                            nodeSiteSiteIds.Text = "Tilknyttede Prøvesteder"
                        Else
                            nodeSiteSiteIds.Text = "Attached Sample Sites"
                        End If
                        If DisplayCheckboxes Then nodeSiteSiteIds.CheckType = CheckType.CheckBox
                        nodeSiteSiteIds.Value = "Jupiter$SampleSiteIds"
                        nodeSiteSiteIds.Font = New Drawing.Font("Segoe UI", 8.25!, Drawing.FontStyle.Bold)
                        nodeLokalitet.Nodes.Add(nodeSiteSiteIds)
                        ' Sample site id elements expose a Value member. The caption is CStr of
                        ' that Value, while the node's own Value is set to the element itself
                        ' rather than to a prefixed string.
                        For i = 0 To Lok.LocalityContent.sampleSiteIds.Length - 1
                            Dim nodeSiteSiteId As RadTreeNode = New RadTreeNode
                            nodeSiteSiteId.Text = CStr(Lok.LocalityContent.sampleSiteIds(i).Value)
                            If DisplayCheckboxes Then nodeSiteSiteId.CheckType = CheckType.CheckBox
                            nodeSiteSiteId.Tag = New JupiterObject(Lok.LocalityContent.sampleSiteIds(i))
                            nodeSiteSiteId.Value = Lok.LocalityContent.sampleSiteIds(i)
                            nodeSiteSiteIds.Nodes.Add(nodeSiteSiteId)
                        Next
                        ' Unlike the borehole-number group, this header is shown open for every
                        ' locality that has sample site ids.
                        nodeSiteSiteIds.Expanded = True
                    End If
                    ' Dokumenter
                    If Not IsNothing(Lok.Documents) AndAlso Lok.Documents.Count > 0 Then
                        Dim nodeDocuments As RadTreeNode = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then
                            nodeDocuments.Text = "Dokumenter"
                        Else
                            nodeDocuments.Text = "Documents"
                        End If
                        If DisplayCheckboxes Then nodeDocuments.CheckType = CheckType.CheckBox
                        nodeDocuments.Value = "Jupiter$LocalityDocuments"
                        nodeDocuments.Font = New Drawing.Font("Segoe UI", 8.25!, Drawing.FontStyle.Bold)
                        nodeLokalitet.Nodes.Add(nodeDocuments)
                        For i = 0 To Lok.Documents.Count - 1
                            Dim nodeDocument As RadTreeNode = New RadTreeNode
                            ' The caption is documentType and comment joined by " - " when both
                            ' are non-empty, either one alone when the other is empty, and empty
                            ' when both are. Type "X" and comment "Y" give "X - Y", and type ""
                            ' with comment "Y" gives "Y".
                            Tekst = ""
                            If Lok.Documents(i).documentType <> "" Then Tekst = Lok.Documents(i).documentType
                            If Lok.Documents(i).comment <> "" Then
                                If Tekst <> "" Then Tekst += " - "
                                Tekst += Lok.Documents(i).comment
                            End If
                            nodeDocument.Text = Tekst
                            If DisplayCheckboxes Then nodeDocument.CheckType = CheckType.CheckBox
                            nodeDocument.Tag = New JupiterObject(Lok.Documents(i))
                            ' The Value is "DOC" plus documentId and is not qualified by the
                            ' locality, so the same id under two localities gives two nodes with
                            ' equal Values.
                            nodeDocument.Value = "DOC" & Lok.Documents(i).documentId
                            nodeDocuments.Nodes.Add(nodeDocument)
                        Next
                    End If
                Next
                ' These calls open the root and the locality list whenever localities exist. The
                ' root is expanded again at the end so that a tree without localities is opened
                ' too.
                nodeDB.Expand()
                nodeLokaliteter.Expand()
            End If

            ' In the borehole branch, each JBorehole node gets construction groups (diameters,
            ' casing, intakes, grout, GravPack), geology samples, soil, water and air analysis
            ' samples, and reports. Each group is present only when its source holds items.
            If Boreholes.Count > 0 Then
                Dim nodeBoreholes As RadTreeNode = New RadTreeNode
                If GlobalSettings.sys.Setup = "DK" Then
                    nodeBoreholes.Text = "Boringer"
                Else
                    nodeBoreholes.Text = "Boreholes"
                End If
                If DisplayCheckboxes Then nodeBoreholes.CheckType = CheckType.CheckBox
                nodeBoreholes.Value = "Jupiter$Borehole"
                nodeBoreholes.Font = New Drawing.Font("Segoe UI", 8.25!, Drawing.FontStyle.Bold)
                nodeDB.Nodes.Add(nodeBoreholes)

                For Each Bor As JupiterUtilities2.JBorehole In Boreholes
                    'Add Boring
                    Dim nodeBorehole As RadTreeNode = New RadTreeNode
                    ' The caption is the borehole number, followed by drillBorNo in parentheses
                    ' only when that is set. For example, "12.34" with "B2" gives "12.34 (B2)",
                    ' while the Value stays the bare borehole number.
                    Tekst = Bor.BoreholeNo
                    If Bor.ContentStruktur.drillBorNo <> "" Then
                        Tekst += " (" & Bor.ContentStruktur.drillBorNo & ")"
                    End If
                    nodeBorehole.Text = Tekst
                    If DisplayCheckboxes Then nodeBorehole.CheckType = CheckType.CheckBox
                    nodeBorehole.Tag = New JupiterObject(Bor)
                    ' As with the borehole numbers under localities, this Value has no prefix.
                    nodeBorehole.Value = Bor.BoreholeNo
                    nodeBoreholes.Nodes.Add(nodeBorehole)

                    ' Borehole Diameters
                    If Not IsNothing(Bor.ConstructionStruktur.borhDiam) AndAlso Bor.ConstructionStruktur.borhDiam.Length > 0 Then
                        Dim nodeBorHDiam As RadTreeNode = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then
                            nodeBorHDiam.Text = "Hulinformation"
                        Else
                            nodeBorHDiam.Text = "Borehole Diameters"
                        End If
                        If DisplayCheckboxes Then nodeBorHDiam.CheckType = CheckType.CheckBox
                        nodeBorHDiam.Value = "Jupiter$BorHDiam"
                        nodeBorHDiam.Font = New Drawing.Font("Segoe UI", 8.25!, Drawing.FontStyle.Bold)
                        nodeBorehole.Nodes.Add(nodeBorHDiam)
                        For i = 0 To Bor.ConstructionStruktur.borhDiam.Length - 1
                            Dim nodeBorHDiamNo As RadTreeNode = New RadTreeNode
                            ' Interval captions are number, top and bottom. diameterNo 1 with top
                            ' 0 and bottom 12.5 gives "1 0.00 - 12.50". Format with "0.00" rounds
                            ' to two decimals and uses the current culture's decimal separator, so
                            ' a comma culture shows "1 0,00 - 12,50".
                            Tekst = Bor.ConstructionStruktur.borhDiam(i).diameterNo.ToString
                            Tekst += " " & Format(Bor.ConstructionStruktur.borhDiam(i).top, "0.00")
                            Tekst += " - " & Format(Bor.ConstructionStruktur.borhDiam(i).bottom, "0.00")
                            nodeBorHDiamNo.Text = Tekst
                            If DisplayCheckboxes Then nodeBorHDiamNo.CheckType = CheckType.CheckBox
                            nodeBorHDiamNo.Tag = New JupiterObject(Bor.ConstructionStruktur.borhDiam(i))
                            ' "HOLE" plus diameterNo is not qualified by the borehole, so the same
                            ' Value, say "HOLE1", can occur under several boreholes.
                            nodeBorHDiamNo.Value = "HOLE" & Bor.ConstructionStruktur.borhDiam(i).diameterNo.ToString
                            nodeBorHDiam.Nodes.Add(nodeBorHDiamNo)
                        Next
                    End If
                    ' Casing
                    If Not IsNothing(Bor.ConstructionStruktur.casing) AndAlso Bor.ConstructionStruktur.casing.Length > 0 Then
                        Dim nodeCasing As RadTreeNode = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then
                            nodeCasing.Text = "Forerør"
                        Else
                            nodeCasing.Text = "Casing"
                        End If
                        If DisplayCheckboxes Then nodeCasing.CheckType = CheckType.CheckBox
                        nodeCasing.Value = "Jupiter$Casing"
                        nodeCasing.Font = New Drawing.Font("Segoe UI", 8.25!, Drawing.FontStyle.Bold)
                        nodeBorehole.Nodes.Add(nodeCasing)
                        For i = 0 To Bor.ConstructionStruktur.casing.Length - 1
                            Dim nodeCasingNo As RadTreeNode = New RadTreeNode
                            ' Casing rows use the same number, top - bottom caption pattern as the
                            ' diameter rows, with "CASING" on the Value.
                            Tekst = Bor.ConstructionStruktur.casing(i).casingNo.ToString
                            Tekst += " " & Format(Bor.ConstructionStruktur.casing(i).top, "0.00")
                            Tekst += " - " & Format(Bor.ConstructionStruktur.casing(i).bottom, "0.00")
                            nodeCasingNo.Text = Tekst
                            If DisplayCheckboxes Then nodeCasingNo.CheckType = CheckType.CheckBox
                            nodeCasingNo.Tag = New JupiterObject(Bor.ConstructionStruktur.casing(i))
                            nodeCasingNo.Value = "CASING" & Bor.ConstructionStruktur.casing(i).casingNo.ToString
                            nodeCasing.Nodes.Add(nodeCasingNo)
                        Next
                    End If
                    ' Intakes
                    If Not IsNothing(Bor.ConstructionStruktur.intake) AndAlso Bor.ConstructionStruktur.intake.Length > 0 Then
                        Dim nodeIntake As RadTreeNode = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then
                            nodeIntake.Text = "Indtag"
                        Else
                            nodeIntake.Text = "Intakes"
                        End If
                        If DisplayCheckboxes Then nodeIntake.CheckType = CheckType.CheckBox
                        nodeIntake.Value = "Jupiter$Intake"
                        nodeIntake.Font = New Drawing.Font("Segoe UI", 8.25!, Drawing.FontStyle.Bold)
                        nodeBorehole.Nodes.Add(nodeIntake)
                        For i = 0 To Bor.ConstructionStruktur.intake.Length - 1
                            Dim nodeIntakeNo As RadTreeNode = New RadTreeNode
                            ' The intake caption is only its number, and nothing else of the
                            ' intake is shown.
                            Tekst = Bor.ConstructionStruktur.intake(i).intakeNo.ToString
                            nodeIntakeNo.Text = Tekst
                            If DisplayCheckboxes Then nodeIntakeNo.CheckType = CheckType.CheckBox
                            nodeIntakeNo.Tag = New JupiterObject(Bor.ConstructionStruktur.intake(i))
                            nodeIntakeNo.Value = "INTAKE" & Bor.ConstructionStruktur.intake(i).intakeNo.ToString
                            nodeIntake.Nodes.Add(nodeIntakeNo)
                            ' Screens
                            If Not IsNothing(Bor.ConstructionStruktur.screen) AndAlso Bor.ConstructionStruktur.screen.Length > 0 Then
                                Dim nodeScreen As RadTreeNode = New RadTreeNode
                                If GlobalSettings.sys.Setup = "DK" Then
                                    nodeScreen.Text = "Filtersætning"
                                Else
                                    nodeScreen.Text = "Screens"
                                End If
                                If DisplayCheckboxes Then nodeScreen.CheckType = CheckType.CheckBox
                                nodeScreen.Value = "Jupiter$Screen"
                                nodeScreen.Font = New Drawing.Font("Segoe UI", 8.25!, Drawing.FontStyle.Bold)
                                nodeIntakeNo.Nodes.Add(nodeScreen)
                                ' Screens are held per borehole, so each intake rescans the full
                                ' array and keeps only rows with its own intakeNo. With 3 intakes
                                ' and 10 screens, the comparison runs 30 times.
                                For ii = 0 To Bor.ConstructionStruktur.screen.Length - 1
                                    If Bor.ConstructionStruktur.intake(i).intakeNo = Bor.ConstructionStruktur.screen(ii).intakeNo Then
                                        Dim nodeScreenNo As RadTreeNode = New RadTreeNode
                                        Tekst = Bor.ConstructionStruktur.screen(ii).screenNo.ToString
                                        Tekst += " " & Format(Bor.ConstructionStruktur.screen(ii).top, "0.00")
                                        Tekst += " - " & Format(Bor.ConstructionStruktur.screen(ii).bottom, "0.00")
                                        nodeScreenNo.Text = Tekst
                                        If DisplayCheckboxes Then nodeScreenNo.CheckType = CheckType.CheckBox
                                        nodeScreenNo.Tag = New JupiterObject(Bor.ConstructionStruktur.screen(ii))
                                        nodeScreenNo.Value = "SCREEN" & Bor.ConstructionStruktur.screen(ii).screenNo.ToString
                                        nodeScreen.Nodes.Add(nodeScreenNo)
                                    End If
                                Next
                            End If
                            ' WatlevMPs og WatLevels
                            If Not IsNothing(Bor.ConstructionStruktur.watlevMP) AndAlso Bor.ConstructionStruktur.watlevMP.Length > 0 Then
                                Dim nodeWatLevMPs As RadTreeNode = New RadTreeNode
                                If GlobalSettings.sys.Setup = "DK" Then
                                    nodeWatLevMPs.Text = "Målepunkter"
                                Else
                                    nodeWatLevMPs.Text = "Water Level MP's"
                                End If
                                If DisplayCheckboxes Then nodeWatLevMPs.CheckType = CheckType.CheckBox
                                nodeWatLevMPs.Value = "Jupiter$WatlevMP"
                                nodeWatLevMPs.Font = New Drawing.Font("Segoe UI", 8.25!, Drawing.FontStyle.Bold)
                                nodeIntakeNo.Nodes.Add(nodeWatLevMPs)
                                For ii = 0 To Bor.ConstructionStruktur.watlevMP.Length - 1
                                    If Bor.ConstructionStruktur.intake(i).intakeNo = Bor.ConstructionStruktur.watlevMP(ii).intakeNo Then
                                        Dim nodeWatLevMP As RadTreeNode = New RadTreeNode
                                        ' The caption is the MP number and its elevation at two
                                        ' decimals. watlevMPNo 2 with elevation 14.3 gives "2
                                        ' 14.30".
                                        Tekst = Bor.ConstructionStruktur.watlevMP(ii).watlevMPNo.ToString
                                        Tekst += " " & Format(Bor.ConstructionStruktur.watlevMP(ii).elevation, "0.00")
                                        nodeWatLevMP.Text = Tekst
                                        If DisplayCheckboxes Then nodeWatLevMP.CheckType = CheckType.CheckBox
                                        nodeWatLevMP.Tag = New JupiterObject(Bor.ConstructionStruktur.watlevMP(ii))
                                        nodeWatLevMP.Value = "MP" & Bor.ConstructionStruktur.watlevMP(ii).watlevMPNo.ToString
                                        nodeWatLevMPs.Nodes.Add(nodeWatLevMP)
                                    End If
                                Next
                            End If
                            ' Water levels come from Bor.Watlevels, not from ConstructionStruktur.
                            ' They are matched on their own intakeno field against the intake's
                            ' intakeNo.
                            If Not IsNothing(Bor.Watlevels) AndAlso Bor.Watlevels.Length > 0 Then
                                Dim nodeWatLevels As RadTreeNode = New RadTreeNode
                                If GlobalSettings.sys.Setup = "DK" Then
                                    nodeWatLevels.Text = "Pejlinger"
                                Else
                                    nodeWatLevels.Text = "Water Levels"
                                End If
                                If DisplayCheckboxes Then nodeWatLevels.CheckType = CheckType.CheckBox
                                nodeWatLevels.Value = "Jupiter$Watlev"
                                nodeWatLevels.Font = New Drawing.Font("Segoe UI", 8.25!, Drawing.FontStyle.Bold)
                                nodeIntakeNo.Nodes.Add(nodeWatLevels)
                                For ii = 0 To Bor.Watlevels.Length - 1
                                    If Bor.ConstructionStruktur.intake(i).intakeNo = Bor.Watlevels(ii).intakeno Then
                                        Dim nodeWatLevel As RadTreeNode = New RadTreeNode
                                        ' The caption is the measurement date in the culture's
                                        ' short date form, the level at two decimals, then the
                                        ' level number in parentheses. The time of day is not part
                                        ' of the caption.
                                        Tekst = Bor.Watlevels(ii).timeofmeas.ToShortDateString
                                        Tekst += " " & Format(Bor.Watlevels(ii).waterlevel, "0.00")
                                        Tekst += " (" & Bor.Watlevels(ii).watlevelno.ToString & ")"
                                        nodeWatLevel.Text = Tekst
                                        If DisplayCheckboxes Then nodeWatLevel.CheckType = CheckType.CheckBox
                                        nodeWatLevel.Tag = New JupiterObject(Bor.Watlevels(ii))
                                        ' The Value is built from the full timeofmeas.ToString,
                                        ' time included, not from the level number in the caption.
                                        ' Two readings with the same timestamp therefore share a
                                        ' Value.
                                        nodeWatLevel.Value = "WATLEVEL" & Bor.Watlevels(ii).timeofmeas.ToString
                                        nodeWatLevels.Nodes.Add(nodeWatLevel)
                                    End If
                                Next
                            End If

                        Next
                    End If

                    ' Grout
                    If Not IsNothing(Bor.ConstructionStruktur.grout) AndAlso Bor.ConstructionStruktur.grout.Length > 0 Then
                        Dim nodeGrout As RadTreeNode = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then
                            nodeGrout.Text = "Afpropning"
                        Else
                            nodeGrout.Text = "Grout"
                        End If
                        If DisplayCheckboxes Then nodeGrout.CheckType = CheckType.CheckBox
                        nodeGrout.Value = "Jupiter$Grout"
                        nodeGrout.Font = New Drawing.Font("Segoe UI", 8.25!, Drawing.FontStyle.Bold)
                        nodeBorehole.Nodes.Add(nodeGrout)
                        For i = 0 To Bor.ConstructionStruktur.grout.Length - 1
                            Dim nodeGroutNo As RadTreeNode = New RadTreeNode
                            ' Grout captions add the material after the interval. groutNo 1 with
                            ' top 0, bottom 2 and material "M" gives "1 0.00 - 2.00 - M".
                            Tekst = Bor.ConstructionStruktur.grout(i).groutNo.ToString
                            Tekst += " " & Format(Bor.ConstructionStruktur.grout(i).top, "0.00")
                            Tekst += " - " & Format(Bor.ConstructionStruktur.grout(i).bottom, "0.00")
                            Tekst += " - " & Bor.ConstructionStruktur.grout(i).material
                            nodeGroutNo.Text = Tekst
                            If DisplayCheckboxes Then nodeGroutNo.CheckType = CheckType.CheckBox
                            nodeGroutNo.Tag = New JupiterObject(Bor.ConstructionStruktur.grout(i))
                            nodeGroutNo.Value = "GROUT" & Bor.ConstructionStruktur.grout(i).groutNo.ToString
                            nodeGrout.Nodes.Add(nodeGroutNo)
                        Next
                    End If
                    ' GravPack
                    If Not IsNothing(Bor.ConstructionStruktur.gravPack) AndAlso Bor.ConstructionStruktur.gravPack.Length > 0 Then
                        Dim nodeGravPack As RadTreeNode = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then
                            nodeGravPack.Text = "Gruskastning"
                        Else
                            nodeGravPack.Text = "GravPack"
                        End If
                        If DisplayCheckboxes Then nodeGravPack.CheckType = CheckType.CheckBox
                        nodeGravPack.Value = "Jupiter$GravPack"
                        nodeGravPack.Font = New Drawing.Font("Segoe UI", 8.25!, Drawing.FontStyle.Bold)
                        nodeBorehole.Nodes.Add(nodeGravPack)
                        For i = 0 To Bor.ConstructionStruktur.gravPack.Length - 1
                            Dim nodeGravPackNo As RadTreeNode = New RadTreeNode
                            ' GravPack rows use the plain number, top - bottom caption with "GRAV"
                            ' on the Value.
                            Tekst = Bor.ConstructionStruktur.gravPack(i).gravPackNo.ToString
                            Tekst += " " & Format(Bor.ConstructionStruktur.gravPack(i).top, "0.00")
                            Tekst += " - " & Format(Bor.ConstructionStruktur.gravPack(i).bottom, "0.00")
                            nodeGravPackNo.Text = Tekst
                            If DisplayCheckboxes Then nodeGravPackNo.CheckType = CheckType.CheckBox
                            nodeGravPackNo.Tag = New JupiterObject(Bor.ConstructionStruktur.gravPack(i))
                            nodeGravPackNo.Value = "GRAV" & Bor.ConstructionStruktur.gravPack(i).gravPackNo.ToString
                            nodeGravPack.Nodes.Add(nodeGravPackNo)
                        Next
                    End If

                    ' Geology
                    If Not IsNothing(Bor.Geology.lithSamp) AndAlso Bor.Geology.lithSamp.Count > 0 Then
                        Dim nodeLithSamp As RadTreeNode = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then
                            nodeLithSamp.Text = "Jordprøver"
                        Else
                            nodeLithSamp.Text = "Soil Samples"
                        End If
                        If DisplayCheckboxes Then nodeLithSamp.CheckType = CheckType.CheckBox
                        nodeLithSamp.Value = "Jupiter$Lithsam"
                        nodeLithSamp.Font = New Drawing.Font("Segoe UI", 8.25!, Drawing.FontStyle.Bold)
                        nodeBorehole.Nodes.Add(nodeLithSamp)
                        For i = 0 To Bor.Geology.lithSamp.Count - 1
                            Dim nodeLithSampNo As RadTreeNode = New RadTreeNode
                            ' The caption is the sample number, rockSymbol and interval, then at
                            ' most the first 40 characters of the nz result of otherDescr and
                            ' totalDescr. " ..." is appended every time, including when the
                            ' description is shorter than 40 characters or empty.
                            Tekst = Bor.Geology.lithSamp(i).sampleNo.ToString
                            Tekst += " " & Bor.Geology.lithSamp(i).rockSymbol
                            Tekst += " " & Format(Bor.Geology.lithSamp(i).top, "0.00")
                            Tekst += " - " & Format(Bor.Geology.lithSamp(i).bottom, "0.00")
                            Tekst += " " & Mid(Utilities.Strings.nz(Bor.Geology.lithSamp(i).otherDescr, Bor.Geology.lithSamp(i).totalDescr), 1, 40) & " ..."
                            nodeLithSampNo.Text = Tekst
                            If DisplayCheckboxes Then nodeLithSampNo.CheckType = CheckType.CheckBox
                            nodeLithSampNo.Tag = New JupiterObject(Bor.Geology.lithSamp(i))
                            nodeLithSampNo.Value = "SAMP" & Bor.Geology.lithSamp(i).sampleNo.ToString
                            nodeLithSamp.Nodes.Add(nodeLithSampNo)
                        Next
                    End If


                    ' SoilAnalysisSample
                    If Bor.SoilSamples.Count > 0 Then
                        Dim nodeSoilSamples As RadTreeNode = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then
                            nodeSoilSamples.Text = "Jordanalyseprøver"
                        Else
                            nodeSoilSamples.Text = "Soilanalysis Samples"
                        End If
                        If DisplayCheckboxes Then nodeSoilSamples.CheckType = CheckType.CheckBox
                        nodeSoilSamples.Value = "Jupiter$SoilSample"
                        nodeSoilSamples.Font = New Drawing.Font("Segoe UI", 8.25!, Drawing.FontStyle.Bold)
                        ' The header is added before any sample's Exist flag is checked. A
                        ' borehole whose soil samples all have Exist False therefore shows the
                        ' header with no children.
                        nodeBorehole.Nodes.Add(nodeSoilSamples)
                        For i = 0 To Bor.SoilSamples.Count - 1
                            ' Only samples flagged Exist produce nodes; the others leave no trace
                            ' in the tree.
                            If Bor.SoilSamples(i).Exist Then
                                Dim nodeSampleSoil As RadTreeNode = New RadTreeNode
                                Tekst = Bor.SoilSamples(i).SampleId
                                Tekst += " " & Bor.SoilSamples(i).Project
                                ' The soil sample caption ends with sampleTop from the
                                ' borehole-side identifier structure. SampleId "S1", Project "P"
                                ' and sampleTop 3.5 give "S1 P - 3.50".
                                Tekst += " - " & Format(Bor.SoilSamples(i).Content.BoreholeIdentifierStruktur.sampleTop, "0.00")
                                nodeSampleSoil.Text = Tekst
                                If DisplayCheckboxes Then nodeSampleSoil.CheckType = CheckType.CheckBox
                                nodeSampleSoil.Tag = New JupiterObject(Bor.SoilSamples(i))
                                nodeSampleSoil.Value = "SOIL" & Bor.SoilSamples(i).SampleId.ToString
                                ' Analysis
                                If Not IsNothing(Bor.SoilSamples(i).StanLab.AnalysisStructure) AndAlso Bor.SoilSamples(i).StanLab.AnalysisStructure.Length > 0 Then
                                    Dim nodeAnalysisValues As RadTreeNode = New RadTreeNode
                                    If GlobalSettings.sys.Setup = "DK" Then
                                        nodeAnalysisValues.Text = "Analyseværdier"
                                    Else
                                        nodeAnalysisValues.Text = "Analysis Values"
                                    End If
                                    If DisplayCheckboxes Then nodeAnalysisValues.CheckType = CheckType.CheckBox
                                    nodeAnalysisValues.Value = "Jupiter$SoilSampleAnalysisValues"
                                    nodeAnalysisValues.Font = New Drawing.Font("Segoe UI", 8.25!, Drawing.FontStyle.Bold)
                                    nodeSampleSoil.Nodes.Add(nodeAnalysisValues)
                                    For ii = 0 To Bor.SoilSamples(i).StanLab.AnalysisStructure.Length - 1
                                        Dim nodeAnalysisValue As RadTreeNode = New RadTreeNode
                                        ' Each analysis caption starts empty and becomes the
                                        ' matching parameter's ParameterId padded to four digits,
                                        ' so 12 gives "0012". It stays empty when Projects1 is
                                        ' Nothing or no parameter matches.
                                        Dim AnalysisName As String = ""
                                        If Not IsNothing(Projects1) Then
                                            ' Only the first entry of AnalysisResultStructure is
                                            ' used, both for the lookup code and for the Value
                                            ' below, so that array needs at least one item. If
                                            ' CInt cannot convert the code, the exception goes to
                                            ' the Catch and the rest of the tree is not built.
                                            Dim Par1008 = Projects1.AnalysisParameters.Find(AnalysisParameter.FindByScCode(CInt(Bor.SoilSamples(i).StanLab.AnalysisStructure(ii).AnalysisResultStructure(0).Sc1008ParameterCode)))
                                            If Not IsNothing(Par1008) Then AnalysisName = Format(Par1008.ParameterId, "0000")
                                        End If
                                        nodeAnalysisValue.Text = AnalysisName
                                        If DisplayCheckboxes Then nodeAnalysisValue.CheckType = CheckType.CheckBox
                                        nodeAnalysisValue.Tag = New JupiterObject(Bor.SoilSamples(i).StanLab.AnalysisStructure(ii))
                                        ' The Value is "SOILANA" plus the first result's
                                        ' identifier. The water and air branches use "WATANA" and
                                        ' "AIRANA" in the same way.
                                        nodeAnalysisValue.Value = "SOILANA" & Bor.SoilSamples(i).StanLab.AnalysisStructure(ii).AnalysisResultStructure(0).AnalysisResultIdentifier
                                        nodeAnalysisValues.Nodes.Add(nodeAnalysisValue)
                                    Next
                                End If
                                ' The sample node joins its group only after its analysis children
                                ' are in place, which gives the same tree as adding it first.
                                nodeSoilSamples.Nodes.Add(nodeSampleSoil)
                            End If
                        Next
                    End If

                    ' WaterAnalysisSampleNos
                    If Bor.WaterSamples.Count > 0 Then
                        Dim nodeWaterSamples As RadTreeNode = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then
                            nodeWaterSamples.Text = "Vandanalyseprøver"
                        Else
                            nodeWaterSamples.Text = "Wateranalysis Samples"
                        End If
                        If DisplayCheckboxes Then nodeWaterSamples.CheckType = CheckType.CheckBox
                        nodeWaterSamples.Value = "Jupiter$WaterSample"
                        nodeWaterSamples.Font = New Drawing.Font("Segoe UI", 8.25!, Drawing.FontStyle.Bold)
                        nodeBorehole.Nodes.Add(nodeWaterSamples)
                        For i = 0 To Bor.WaterSamples.Count - 1
                            If Bor.WaterSamples(i).Exist Then
                                Dim nodeSampleWater As RadTreeNode = New RadTreeNode
                                Tekst = Bor.WaterSamples(i).SampleId
                                Tekst += " " & Bor.WaterSamples(i).Project
                                ' The water sample caption ends with sampleDate in the fixed
                                ' pattern year.month.day with zero-padded month and day. This does
                                ' not vary with culture, unlike the short date used for water
                                ' levels.
                                Tekst += " - " & Format(Bor.WaterSamples(i).Content.SampleStruktur.sampleDate, "yyyy.MM.dd")
                                nodeSampleWater.Text = Tekst
                                If DisplayCheckboxes Then nodeSampleWater.CheckType = CheckType.CheckBox
                                nodeSampleWater.Tag = New JupiterObject(Bor.WaterSamples(i))
                                ' "WAT" marks water samples and "WATANA" their analysis values.
                                ' "WATLEVEL" Values are a separate kind that also start with
                                ' "WAT".
                                nodeSampleWater.Value = "WAT" & Bor.WaterSamples(i).SampleId.ToString
                                ' Analyserværdier
                                ' Analysis
                                If Not IsNothing(Bor.WaterSamples(i).StanLab.AnalysisStructure) AndAlso Bor.WaterSamples(i).StanLab.AnalysisStructure.Length > 0 Then
                                    Dim nodeAnalysisValues As RadTreeNode = New RadTreeNode
                                    If GlobalSettings.sys.Setup = "DK" Then
                                        nodeAnalysisValues.Text = "Analyseværdier"
                                    Else
                                        nodeAnalysisValues.Text = "Analysis Values"
                                    End If
                                    If DisplayCheckboxes Then nodeAnalysisValues.CheckType = CheckType.CheckBox
                                    nodeAnalysisValues.Value = "Jupiter$WaterSampleAnalysisValues"
                                    nodeAnalysisValues.Font = New Drawing.Font("Segoe UI", 8.25!, Drawing.FontStyle.Bold)
                                    nodeSampleWater.Nodes.Add(nodeAnalysisValues)
                                    For ii = 0 To Bor.WaterSamples(i).StanLab.AnalysisStructure.Length - 1
                                        Dim nodeAnalysisValue As RadTreeNode = New RadTreeNode
                                        Dim AnalysisName As String = ""
                                        If Not IsNothing(Projects1) Then
                                            ' This is the same parameter lookup as for soil
                                            ' analyses: first result only, CInt conversion, and a
                                            ' four-digit ParameterId caption when a parameter is
                                            ' found.
                                            Dim Par1008 = Projects1.AnalysisParameters.Find(AnalysisParameter.FindByScCode(CInt(Bor.WaterSamples(i).StanLab.AnalysisStructure(ii).AnalysisResultStructure(0).Sc1008ParameterCode)))
                                            If Not IsNothing(Par1008) Then AnalysisName = Format(Par1008.ParameterId, "0000")
                                        End If
                                        nodeAnalysisValue.Text = AnalysisName
                                        If DisplayCheckboxes Then nodeAnalysisValue.CheckType = CheckType.CheckBox
                                        nodeAnalysisValue.Tag = New JupiterObject(Bor.WaterSamples(i).StanLab.AnalysisStructure(ii))
                                        nodeAnalysisValue.Value = "WATANA" & Bor.WaterSamples(i).StanLab.AnalysisStructure(ii).AnalysisResultStructure(0).AnalysisResultIdentifier
                                        nodeAnalysisValues.Nodes.Add(nodeAnalysisValue)
                                    Next
                                End If
                                nodeWaterSamples.Nodes.Add(nodeSampleWater)
                            End If
                        Next
                    End If

                    ' AirAnalysisSampleNos
                    If Bor.AirSamples.Count > 0 Then
                        Dim nodeAirSamples As RadTreeNode = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then
                            nodeAirSamples.Text = "Luftanalyseprøver"
                        Else
                            nodeAirSamples.Text = "Airanalysis Samples"
                        End If
                        If DisplayCheckboxes Then nodeAirSamples.CheckType = CheckType.CheckBox
                        nodeAirSamples.Value = "Jupiter$AirSample"
                        nodeAirSamples.Font = New Drawing.Font("Segoe UI", 8.25!, Drawing.FontStyle.Bold)
                        nodeBorehole.Nodes.Add(nodeAirSamples)
                        For i = 0 To Bor.AirSamples.Count - 1
                            If Bor.AirSamples(i).Exist Then
                                Dim nodeSampleAir As RadTreeNode = New RadTreeNode
                                Tekst = Bor.AirSamples(i).SampleId
                                Tekst += " " & Bor.AirSamples(i).Project
                                Tekst += " - " & Format(Bor.AirSamples(i).Content.SampleStruktur.sampleDate, "yyyy.MM.dd")
                                nodeSampleAir.Text = Tekst
                                If DisplayCheckboxes Then nodeSampleAir.CheckType = CheckType.CheckBox
                                nodeSampleAir.Tag = New JupiterObject(Bor.AirSamples(i))
                                nodeSampleAir.Value = "AIR" & Bor.AirSamples(i).SampleId.ToString
                                ' Analyserværdier
                                ' Analysis
                                If Not IsNothing(Bor.AirSamples(i).StanLab.AnalysisStructure) AndAlso Bor.AirSamples(i).StanLab.AnalysisStructure.Length > 0 Then
                                    Dim nodeAnalysisValues As RadTreeNode = New RadTreeNode
                                    If GlobalSettings.sys.Setup = "DK" Then
                                        nodeAnalysisValues.Text = "Analyseværdier"
                                    Else
                                        nodeAnalysisValues.Text = "Analysis Values"
                                    End If
                                    If DisplayCheckboxes Then nodeAnalysisValues.CheckType = CheckType.CheckBox
                                    nodeAnalysisValues.Value = "Jupiter$AirSampleAnalysisValues"
                                    nodeAnalysisValues.Font = New Drawing.Font("Segoe UI", 8.25!, Drawing.FontStyle.Bold)
                                    nodeSampleAir.Nodes.Add(nodeAnalysisValues)
                                    For ii = 0 To Bor.AirSamples(i).StanLab.AnalysisStructure.Length - 1
                                        Dim nodeAnalysisValue As RadTreeNode = New RadTreeNode
                                        Dim AnalysisName As String = ""
                                        If Not IsNothing(Projects1) Then
                                            ' This lookup exists in six copies, three in the
                                            ' borehole branch and three under sample sites. A
                                            ' change to how analysis captions are built must be
                                            ' made in each of them.
                                            Dim Par1008 = Projects1.AnalysisParameters.Find(AnalysisParameter.FindByScCode(CInt(Bor.AirSamples(i).StanLab.AnalysisStructure(ii).AnalysisResultStructure(0).Sc1008ParameterCode)))
                                            If Not IsNothing(Par1008) Then AnalysisName = Format(Par1008.ParameterId, "0000")
                                        End If
                                        nodeAnalysisValue.Text = AnalysisName
                                        If DisplayCheckboxes Then nodeAnalysisValue.CheckType = CheckType.CheckBox
                                        nodeAnalysisValue.Tag = New JupiterObject(Bor.AirSamples(i).StanLab.AnalysisStructure(ii))
                                        nodeAnalysisValue.Value = "AIRANA" & Bor.AirSamples(i).StanLab.AnalysisStructure(ii).AnalysisResultStructure(0).AnalysisResultIdentifier
                                        nodeAnalysisValues.Nodes.Add(nodeAnalysisValue)
                                    Next
                                End If
                                nodeAirSamples.Nodes.Add(nodeSampleAir)
                            End If
                        Next
                    End If

                    'Report
                    If Not IsNothing(Bor.BoreholeReports) AndAlso Bor.BoreholeReports.Count > 0 Then
                        Dim nodeDocuments As RadTreeNode = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then
                            nodeDocuments.Text = "Dokumenter"
                        Else
                            nodeDocuments.Text = "Documents"
                        End If
                        If DisplayCheckboxes Then nodeDocuments.CheckType = CheckType.CheckBox
                        nodeDocuments.Value = "Jupiter$BoreholeReports"
                        nodeDocuments.Font = New Drawing.Font("Segoe UI", 8.25!, Drawing.FontStyle.Bold)
                        nodeBorehole.Nodes.Add(nodeDocuments)
                        For i = 0 To Bor.BoreholeReports.Count - 1
                            Dim nodeDocument As RadTreeNode = New RadTreeNode
                            ' The caption is the file id followed by the url, and the Value is
                            ' "REPORT" plus the file id.
                            Tekst = Bor.BoreholeReports(i).fileId.ToString
                            Tekst += " " & Bor.BoreholeReports(i).url
                            nodeDocument.Text = Tekst
                            If DisplayCheckboxes Then nodeDocument.CheckType = CheckType.CheckBox
                            nodeDocument.Tag = New JupiterObject(Bor.BoreholeReports(i))
                            nodeDocument.Value = "REPORT" & Bor.BoreholeReports(i).fileId.ToString
                            nodeDocuments.Nodes.Add(nodeDocument)
                        Next

                    End If

                Next
                ' Setting Expanded opens the borehole list itself, while the individual borehole
                ' nodes below it stay collapsed.
                nodeBoreholes.Expanded = True
            End If

            ' In the sample site branch, each site gets only soil, water and air sample groups,
            ' built the same way as under boreholes.
            If SampleSites.Count > 0 Then
                Dim nodeSampleSites As RadTreeNode = New RadTreeNode
                If GlobalSettings.sys.Setup = "DK" Then
                    nodeSampleSites.Text = "Prøvesteder"
                Else
                    nodeSampleSites.Text = "Sample Sites"
                End If
                If DisplayCheckboxes Then nodeSampleSites.CheckType = CheckType.CheckBox
                nodeSampleSites.Value = "Jupiter$SampleSite"
                nodeSampleSites.Font = New Drawing.Font("Segoe UI", 8.25!, Drawing.FontStyle.Bold)
                nodeDB.Nodes.Add(nodeSampleSites)

                For Each sample As JupiterUtilities2.SampleSite In SampleSites

                    'Add SampleSite
                    Dim nodeSampleSite As RadTreeNode = New RadTreeNode
                    ' The caption is the site id, " - ", then the nz result of name and address.
                    ' Unlike localities, there is no variant with an optional identifier.
                    Tekst = sample.SampleSiteId.ToString + " - " + Utilities.Strings.nz(sample.SampleSiteContent.sampleSiteName, sample.SampleSiteContent.sampleSiteAddress)
                    nodeSampleSite.Text = Tekst

                    If DisplayCheckboxes Then nodeSampleSite.CheckType = CheckType.CheckBox
                    nodeSampleSite.Tag = New JupiterObject(sample)
                    ' "SAMPLESITE" starts with "SAMP", the prefix of geology sample nodes under
                    ' boreholes, so a prefix test on "SAMP" matches both kinds.
                    nodeSampleSite.Value = "SAMPLESITE" & sample.SampleSiteId.ToString
                    nodeSampleSites.Nodes.Add(nodeSampleSite)

                    ' SoilAnalysisSample
                    If sample.SoilSamples.Count > 0 Then
                        Dim nodeSoilSamples As RadTreeNode = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then
                            nodeSoilSamples.Text = "Jordanalyseprøver"
                        Else
                            nodeSoilSamples.Text = "Soilanalysis Samples"
                        End If
                        If DisplayCheckboxes Then nodeSoilSamples.CheckType = CheckType.CheckBox
                        nodeSoilSamples.Value = "Jupiter$SoilSample"
                        nodeSoilSamples.Font = New Drawing.Font("Segoe UI", 8.25!, Drawing.FontStyle.Bold)
                        nodeSampleSite.Nodes.Add(nodeSoilSamples)
                        For i = 0 To sample.SoilSamples.Count - 1
                            If sample.SoilSamples(i).Exist Then
                                Dim nodeSampleSoil As RadTreeNode = New RadTreeNode
                                Tekst = sample.SoilSamples(i).SampleId
                                Tekst += " " & sample.SoilSamples(i).Project
                                ' Here sampleTop comes from SampleSiteIdentifierStruktur, not from
                                ' the BoreholeIdentifierStruktur read in the borehole branch.
                                Tekst += " - " & Format(sample.SoilSamples(i).Content.SampleSiteIdentifierStruktur.sampleTop, "0.00")
                                nodeSampleSoil.Text = Tekst
                                If DisplayCheckboxes Then nodeSampleSoil.CheckType = CheckType.CheckBox
                                nodeSampleSoil.Tag = New JupiterObject(sample.SoilSamples(i))
                                ' The "SOIL" prefix is the same as for borehole soil samples, so
                                ' the Value alone does not show which kind of parent the sample
                                ' sits under.
                                nodeSampleSoil.Value = "SOIL" & sample.SoilSamples(i).SampleId.ToString
                                ' Analysis
                                If Not IsNothing(sample.SoilSamples(i).StanLab.AnalysisStructure) AndAlso sample.SoilSamples(i).StanLab.AnalysisStructure.Length > 0 Then
                                    Dim nodeAnalysisValues As RadTreeNode = New RadTreeNode
                                    If GlobalSettings.sys.Setup = "DK" Then
                                        nodeAnalysisValues.Text = "Analyseværdier"
                                    Else
                                        nodeAnalysisValues.Text = "Analysis Values"
                                    End If
                                    If DisplayCheckboxes Then nodeAnalysisValues.CheckType = CheckType.CheckBox
                                    nodeAnalysisValues.Value = "Jupiter$SoilSampleAnalysisValues"
                                    nodeAnalysisValues.Font = New Drawing.Font("Segoe UI", 8.25!, Drawing.FontStyle.Bold)
                                    nodeSampleSoil.Nodes.Add(nodeAnalysisValues)
                                    For ii = 0 To sample.SoilSamples(i).StanLab.AnalysisStructure.Length - 1
                                        Dim nodeAnalysisValue As RadTreeNode = New RadTreeNode
                                        Dim AnalysisName As String = ""
                                        If Not IsNothing(Projects1) Then
                                            ' This is the same lookup as in the borehole branch.
                                            ' An empty or Nothing AnalysisResultStructure, or a
                                            ' code CInt cannot convert, ends the build through the
                                            ' Catch.
                                            Dim Par1008 = Projects1.AnalysisParameters.Find(AnalysisParameter.FindByScCode(CInt(sample.SoilSamples(i).StanLab.AnalysisStructure(ii).AnalysisResultStructure(0).Sc1008ParameterCode)))
                                            If Not IsNothing(Par1008) Then AnalysisName = Format(Par1008.ParameterId, "0000")
                                        End If
                                        nodeAnalysisValue.Text = AnalysisName
                                        If DisplayCheckboxes Then nodeAnalysisValue.CheckType = CheckType.CheckBox
                                        nodeAnalysisValue.Tag = New JupiterObject(sample.SoilSamples(i).StanLab.AnalysisStructure(ii))
                                        nodeAnalysisValue.Value = "SOILANA" & sample.SoilSamples(i).StanLab.AnalysisStructure(ii).AnalysisResultStructure(0).AnalysisResultIdentifier
                                        nodeAnalysisValues.Nodes.Add(nodeAnalysisValue)
                                    Next
                                End If
                                nodeSoilSamples.Nodes.Add(nodeSampleSoil)
                            End If
                        Next
                    End If

                    ' WaterAnalysisSampleNos
                    If sample.WaterSamples.Count > 0 Then
                        Dim nodeWaterSamples As RadTreeNode = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then
                            nodeWaterSamples.Text = "Vandanalyseprøver"
                        Else
                            nodeWaterSamples.Text = "Wateranalysis Samples"
                        End If
                        If DisplayCheckboxes Then nodeWaterSamples.CheckType = CheckType.CheckBox
                        nodeWaterSamples.Value = "Jupiter$WaterSample"
                        nodeWaterSamples.Font = New Drawing.Font("Segoe UI", 8.25!, Drawing.FontStyle.Bold)
                        nodeSampleSite.Nodes.Add(nodeWaterSamples)
                        For i = 0 To sample.WaterSamples.Count - 1
                            If sample.WaterSamples(i).Exist Then
                                Dim nodeSampleWater As RadTreeNode = New RadTreeNode
                                Tekst = sample.WaterSamples(i).SampleId
                                Tekst += " " & sample.WaterSamples(i).Project
                                Tekst += " - " & Format(sample.WaterSamples(i).Content.SampleStruktur.sampleDate, "yyyy.MM.dd")
                                nodeSampleWater.Text = Tekst
                                If DisplayCheckboxes Then nodeSampleWater.CheckType = CheckType.CheckBox
                                nodeSampleWater.Tag = New JupiterObject(sample.WaterSamples(i))
                                nodeSampleWater.Value = "WAT" & sample.WaterSamples(i).SampleId.ToString
                                ' Analyserværdier
                                ' Analysis
                                If Not IsNothing(sample.WaterSamples(i).StanLab.AnalysisStructure) AndAlso sample.WaterSamples(i).StanLab.AnalysisStructure.Length > 0 Then
                                    Dim nodeAnalysisValues As RadTreeNode = New RadTreeNode
                                    If GlobalSettings.sys.Setup = "DK" Then
                                        nodeAnalysisValues.Text = "Analyseværdier"
                                    Else
                                        nodeAnalysisValues.Text = "Analysis Values"
                                    End If
                                    If DisplayCheckboxes Then nodeAnalysisValues.CheckType = CheckType.CheckBox
                                    nodeAnalysisValues.Value = "Jupiter$WaterSampleAnalysisValues"
                                    nodeAnalysisValues.Font = New Drawing.Font("Segoe UI", 8.25!, Drawing.FontStyle.Bold)
                                    nodeSampleWater.Nodes.Add(nodeAnalysisValues)
                                    For ii = 0 To sample.WaterSamples(i).StanLab.AnalysisStructure.Length - 1
                                        Dim nodeAnalysisValue As RadTreeNode = New RadTreeNode
                                        Dim AnalysisName As String = ""
                                        If Not IsNothing(Projects1) Then
                                            Dim Par1008 = Projects1.AnalysisParameters.Find(AnalysisParameter.FindByScCode(CInt(sample.WaterSamples(i).StanLab.AnalysisStructure(ii).AnalysisResultStructure(0).Sc1008ParameterCode)))
                                            If Not IsNothing(Par1008) Then AnalysisName = Format(Par1008.ParameterId, "0000")
                                        End If
                                        nodeAnalysisValue.Text = AnalysisName
                                        If DisplayCheckboxes Then nodeAnalysisValue.CheckType = CheckType.CheckBox
                                        nodeAnalysisValue.Tag = New JupiterObject(sample.WaterSamples(i).StanLab.AnalysisStructure(ii))
                                        nodeAnalysisValue.Value = "WATANA" & sample.WaterSamples(i).StanLab.AnalysisStructure(ii).AnalysisResultStructure(0).AnalysisResultIdentifier
                                        nodeAnalysisValues.Nodes.Add(nodeAnalysisValue)
                                    Next
                                End If
                                nodeWaterSamples.Nodes.Add(nodeSampleWater)
                            End If
                        Next
                    End If

                    ' AirAnalysisSampleNos
                    If sample.AirSamples.Count > 0 Then
                        Dim nodeAirSamples As RadTreeNode = New RadTreeNode
                        If GlobalSettings.sys.Setup = "DK" Then
                            nodeAirSamples.Text = "Luftanalyseprøver"
                        Else
                            nodeAirSamples.Text = "Airanalysis Samples"
                        End If
                        If DisplayCheckboxes Then nodeAirSamples.CheckType = CheckType.CheckBox
                        nodeAirSamples.Value = "Jupiter$AirSample"
                        nodeAirSamples.Font = New Drawing.Font("Segoe UI", 8.25!, Drawing.FontStyle.Bold)
                        nodeSampleSite.Nodes.Add(nodeAirSamples)
                        For i = 0 To sample.AirSamples.Count - 1
                            If sample.AirSamples(i).Exist Then
                                Dim nodeSampleAir As RadTreeNode = New RadTreeNode
                                Tekst = sample.AirSamples(i).SampleId
                                Tekst += " " & sample.AirSamples(i).Project
                                Tekst += " - " & Format(sample.AirSamples(i).Content.SampleStruktur.sampleDate, "yyyy.MM.dd")
                                nodeSampleAir.Text = Tekst
                                If DisplayCheckboxes Then nodeSampleAir.CheckType = CheckType.CheckBox
                                nodeSampleAir.Tag = New JupiterObject(sample.AirSamples(i))
                                nodeSampleAir.Value = "AIR" & sample.AirSamples(i).SampleId.ToString
                                ' Analyserværdier
                                ' Analysis
                                If Not IsNothing(sample.AirSamples(i).StanLab.AnalysisStructure) AndAlso sample.AirSamples(i).StanLab.AnalysisStructure.Length > 0 Then
                                    Dim nodeAnalysisValues As RadTreeNode = New RadTreeNode
                                    If GlobalSettings.sys.Setup = "DK" Then
                                        nodeAnalysisValues.Text = "Analyseværdier"
                                    Else
                                        nodeAnalysisValues.Text = "Analysis Values"
                                    End If
                                    If DisplayCheckboxes Then nodeAnalysisValues.CheckType = CheckType.CheckBox
                                    nodeAnalysisValues.Value = "Jupiter$AirSampleAnalysisValues"
                                    nodeAnalysisValues.Font = New Drawing.Font("Segoe UI", 8.25!, Drawing.FontStyle.Bold)
                                    nodeSampleAir.Nodes.Add(nodeAnalysisValues)
                                    For ii = 0 To sample.AirSamples(i).StanLab.AnalysisStructure.Length - 1
                                        Dim nodeAnalysisValue As RadTreeNode = New RadTreeNode
                                        Dim AnalysisName As String = ""
                                        If Not IsNothing(Projects1) Then
                                            Dim Par1008 = Projects1.AnalysisParameters.Find(AnalysisParameter.FindByScCode(CInt(sample.AirSamples(i).StanLab.AnalysisStructure(ii).AnalysisResultStructure(0).Sc1008ParameterCode)))
                                            If Not IsNothing(Par1008) Then AnalysisName = Format(Par1008.ParameterId, "0000")
                                        End If
                                        nodeAnalysisValue.Text = AnalysisName
                                        If DisplayCheckboxes Then nodeAnalysisValue.CheckType = CheckType.CheckBox
                                        nodeAnalysisValue.Tag = New JupiterObject(sample.AirSamples(i).StanLab.AnalysisStructure(ii))
                                        nodeAnalysisValue.Value = "AIRANA" & sample.AirSamples(i).StanLab.AnalysisStructure(ii).AnalysisResultStructure(0).AnalysisResultIdentifier
                                        nodeAnalysisValues.Nodes.Add(nodeAnalysisValue)
                                    Next
                                End If
                                nodeAirSamples.Nodes.Add(nodeSampleAir)
                            End If
                        Next
                    End If
                Next
                ' This opens the site list, while each site node stays collapsed.
                nodeSampleSites.Expanded = True
            End If

            ' Expanding the root again here covers trees built without localities, where the
            ' earlier Expand did not run.
            nodeDB.Expand()

        Catch ex As Exception
            ' The full exception text is shown, stack trace included. Nodes added before the
            ' failure stay in place, so the tree can be partly filled.
            MsgBox(ex.ToString)
        Finally
            ' Finally runs after success and after a caught exception alike. When this method
            ' returns, the main form's status reads "Finished ..." and ProgressEnd has been
            ' called.
            GlobalSettings.cFormMain.Msg.Text = "Finished ..."
            GlobalSettings.cFormMain.ProgressEnd()
        End Try

    End Sub


End Class
