' Builds a checkable Telerik tree from a PointUtilities.ProjectList. It has a bold root, a Codes
' branch with one group per non-empty lookup list, and then one node per project whose children
' follow the project's records down to test values, samples, documents and geometry. Nodes are
' built in one pattern throughout: label text assembled from record fields, a checkbox only when
' asked for, and bold text for group headings. Labels switch between Danish and English on
' sys.Setup. Progress goes through cFormMain: it is begun before the project loop, advanced once
' per project and ended in Finally. Option Compare Text makes the = and <> string comparisons in
' this file ignore case, including the Setup and tree-name checks.
Option Compare Text

Imports Telerik.WinControls.UI
Imports PointUtilities
Imports Utilities

Partial Public Class FormSynchronize
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Fills TreeView with one database's contents so the user can pick what to synchronize. The
    ''' order is fixed: the root node, then the Codes branch, then one node per project in
    ''' ProjectList.Projects order. Group nodes get a Value of "CalraVan$" plus a table-like name
    ''' and no Tag. Record nodes carry the record object in Tag and its id or code in Value. Besides
    ''' the parameters, the method reads the form members IncludeDocuments, ActivePointsOnly,
    ''' PointsOnly, IncludeWaterLevels, IncludeAnalysisSamples and ActiveSamplesOnly, so set them
    ''' before calling. Any exception is shown in a message box and the tree keeps whatever was
    ''' built before it.
    ''' </summary>
    Friend Sub LoadTree(TreeView As Telerik.WinControls.UI.RadTreeView, DBShort As String, ProjectList As PointUtilities.ProjectList, Optional DisplayCheckboxes As Boolean = True, Optional DisplayRadioButtons As Boolean = False)
        ' One Try wraps the whole build, so a failure in any branch stops every later branch and
        ' project. The Finally block still ends the progress display, whether the build finished,
        ' was aborted or threw part-way through a project.
        Try

            ' Clearing first lets the method be called again on the same tree. Without it, a
            ' second call would add a second root beside the first, and old record nodes would
            ' stay selectable.
            TreeView.Nodes.Clear()
            ' The tree-wide CheckBoxes switch follows DisplayCheckboxes. Below, node CheckTypes
            ' are set to CheckBox only when DisplayCheckboxes is True. The root is forced to None,
            ' and point nodes alone can get RadioButton instead.
            TreeView.CheckBoxes = DisplayCheckboxes
            ' Row counts the projects handled so far. It starts at 0 and is raised at the top of
            ' each pass, so the first project sees Row = 1. That is the only value that
            ' auto-expands nodes inside a project.
            Dim Row As Integer = 0

            ' The progress maximum is the project count, which matches the single
            ' ProgressIncrement per project in the loop below. The code-table branches built first
            ' do not move the bar. With zero projects the range is 0 to 0 and the loop never runs,
            ' but ProgressEnd is still reached through Finally.
            cFormMain.ProgressBegin("Loading  " & DBShort, 0, ProjectList.Projects.Count)
            ' T is a scratch buffer shared by many label builders. Every branch that uses it
            ' assigns it fresh before appending, so text never carries over from one record to the
            ' next, even across branches.
            Dim T As String
            Dim nprojekt As Telerik.WinControls.UI.RadTreeNode

            ' Despite its name, nprojekt is the tree's single root: the Codes branch and every
            ' project node are added under it.
            nprojekt = New Telerik.WinControls.UI.RadTreeNode

            ' Danish labels are used when sys.Setup equals "DK"; under Option Compare Text the
            ' match ignores case, so "dk" also selects Danish. Any other value, including an empty
            ' one, gives English labels. The same test repeats for every label below.
            If sys.Setup = "DK" Then
                ' The root label depends on the control's Name. A tree named DBTree1 is labeled as
                ' the source database and any other tree as the destination, so renaming that
                ' control changes which caption it gets.
                If TreeView.Name = "DBTree1" Then
                    nprojekt.Text = DBShort & " (Fra Database)"
                Else
                    nprojekt.Text = DBShort & " (Til Database)"
                End If


            Else
                If TreeView.Name = "DBTree1" Then
                    nprojekt.Text = DBShort & " (From Database)"
                Else
                    nprojekt.Text = DBShort & " (To Database)"

                End If

            End If
            ' CheckType None leaves the root without a checkbox or radio button even when
            ' DisplayCheckboxes is True. The root can therefore never be checked, and selection
            ' starts one level down.
            nprojekt.CheckType = Telerik.WinControls.UI.CheckType.None
            ' Group nodes hold a "CalraVan$..." string in Value, while record nodes hold the
            ' record's id or code. Code reading the tree back can tell the two kinds apart by that
            ' prefix. Keep the exact strings if you rename anything.
            nprojekt.Value = "CalraVan$Projects"
            ' Group nodes are set in bold Segoe UI 8.25, while record nodes keep the tree's
            ' default font. A new Font object is created for each group node.
            nprojekt.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
            ' The root is attached to the tree before any child is built. Every later node is
            ' added under a node that already belongs to this tree.
            TreeView.Nodes.Add(nprojekt)


            ' The Codes branch is created and attached unconditionally, so it appears even when
            ' every lookup list in ProjectList is empty. Each code group below is added only when
            ' its own list has entries.
            Dim ncodes As New Telerik.WinControls.UI.RadTreeNode

            If sys.Setup = "DK" Then
                ncodes.Text = "Koder"
            Else
                ncodes.Text = "Codes"
            End If
            ' When DisplayCheckboxes is False the CheckType is simply left unset. The same If
            ' guard repeats for every group and record node below, except the root and the point
            ' nodes.
            If DisplayCheckboxes Then
                ncodes.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
            End If
            ncodes.Value = "CalraVan$Codes"
            ncodes.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
            nprojekt.Nodes.Add(ncodes)

            Dim ncomp As Telerik.WinControls.UI.RadTreeNode
            ' Each code group follows one pattern. An empty list skips the group entirely;
            ' otherwise a bold group node goes under Codes, and one record node is added per item
            ' in list order.
            If ProjectList.Companies.Count > 0 Then

                ncomp = New Telerik.WinControls.UI.RadTreeNode
                If sys.Setup = "DK" Then
                    ncomp.Text = "Firmaer"
                Else
                    ncomp.Text = "Companies"
                End If
                If DisplayCheckboxes Then
                    ncomp.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                End If
                ncomp.Value = "CalraVan$Companies"
                ncomp.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                ncodes.Nodes.Add(ncomp)

                For Each Company As Company In ProjectList.Companies
                    Dim ntemp As New Telerik.WinControls.UI.RadTreeNode
                    ' The label shows the Company text, while Value carries CompanyId. Code that
                    ' reads the selection back should use Value or Tag, since Text is only a
                    ' display string.
                    ntemp.Text = Company.Company
                    If DisplayCheckboxes Then
                        ntemp.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    ntemp.Tag = Company
                    ' The key here is CompanyId rather than the name, so the Value of a company
                    ' node is whatever type CompanyId has, not necessarily a string.
                    ntemp.Value = Company.CompanyId
                    ncomp.Nodes.Add(ntemp)

                Next
            End If

            Dim nmunicipality As Telerik.WinControls.UI.RadTreeNode

            ' Same pattern as Companies: the Municipalities group only appears when
            ' ProjectList.Municipalities has at least one entry.
            If ProjectList.Municipalities.Count > 0 Then

                nmunicipality = New Telerik.WinControls.UI.RadTreeNode
                If sys.Setup = "DK" Then
                    nmunicipality.Text = "Kommuner"
                Else
                    nmunicipality.Text = "Municipalities"
                End If
                If DisplayCheckboxes Then
                    nmunicipality.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                End If
                nmunicipality.Value = "CalraVan$Municipalities"
                nmunicipality.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                ncodes.Nodes.Add(nmunicipality)

                For Each Municipality As Municipality In ProjectList.Municipalities
                    Dim ntemp As New Telerik.WinControls.UI.RadTreeNode
                    ntemp.Text = Municipality.Municipality
                    If DisplayCheckboxes Then
                        ntemp.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    ntemp.Tag = Municipality
                    ' Value holds MunicipalityNo rather than the displayed name, so two
                    ' municipalities with the same label are still told apart by their number.
                    ntemp.Value = Municipality.MunicipalityNo
                    nmunicipality.Nodes.Add(ntemp)

                Next
            End If

            Dim nalignmnet As Telerik.WinControls.UI.RadTreeNode
            ' Alignment event types form their own code group. Here, and for point types, methods,
            ' purposes, uses, statuses, sample types and interpretations, Value repeats the same
            ' text that the label shows.
            If ProjectList.AlignmentEventTypes.Count > 0 Then

                nalignmnet = New Telerik.WinControls.UI.RadTreeNode

                If sys.Setup = "DK" Then
                    nalignmnet.Text = "Linieføring - Eventtyper"
                Else
                    nalignmnet.Text = "Alignment - Event Types"
                End If
                If DisplayCheckboxes Then
                    nalignmnet.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                End If
                nalignmnet.Value = "CalraVan$AlignmentEventTypes"
                nalignmnet.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                ncodes.Nodes.Add(nalignmnet)

                For Each AlignmentEventType As AlignmentEventType In ProjectList.AlignmentEventTypes
                    Dim ntemp As New Telerik.WinControls.UI.RadTreeNode
                    ntemp.Text = AlignmentEventType.EventType
                    If DisplayCheckboxes Then
                        ntemp.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    ntemp.Tag = AlignmentEventType
                    ' The key is the EventType text itself, the same string as the label.
                    ntemp.Value = AlignmentEventType.EventType
                    nalignmnet.Nodes.Add(ntemp)

                Next
            End If

            Dim npointtype As Telerik.WinControls.UI.RadTreeNode
            ' Point types form a group only when the list is non-empty, and each type is keyed by
            ' its PointType text.
            If ProjectList.PointTypes.Count > 0 Then

                npointtype = New Telerik.WinControls.UI.RadTreeNode

                If sys.Setup = "DK" Then
                    npointtype.Text = "Punkt - Typer"
                Else
                    npointtype.Text = "Point - Types"
                End If
                If DisplayCheckboxes Then
                    npointtype.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                End If
                npointtype.Value = "CalraVan$PointTypes"
                npointtype.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                ncodes.Nodes.Add(npointtype)

                For Each PointType As PointType In ProjectList.PointTypes
                    Dim ntemp As New Telerik.WinControls.UI.RadTreeNode
                    ntemp.Text = PointType.PointType
                    If DisplayCheckboxes Then
                        ntemp.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    ntemp.Tag = PointType
                    ntemp.Value = PointType.PointType
                    npointtype.Nodes.Add(ntemp)

                Next
            End If

            Dim npointmethod As Telerik.WinControls.UI.RadTreeNode
            ' Point methods are listed in ProjectList order, keyed by the Method text.
            If ProjectList.PointMethods.Count > 0 Then

                npointmethod = New Telerik.WinControls.UI.RadTreeNode
                If sys.Setup = "DK" Then
                    npointmethod.Text = "Punkt - Metoder"
                Else
                    npointmethod.Text = "Point - Methods"
                End If
                If DisplayCheckboxes Then
                    npointmethod.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                End If
                npointmethod.Value = "CalraVan$PointMethods"
                npointmethod.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                ncodes.Nodes.Add(npointmethod)

                For Each PointMethod As PointMethod In ProjectList.PointMethods
                    Dim ntemp As New Telerik.WinControls.UI.RadTreeNode
                    ntemp.Text = PointMethod.Method
                    If DisplayCheckboxes Then
                        ntemp.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    ntemp.Tag = PointMethod
                    ntemp.Value = PointMethod.Method
                    npointmethod.Nodes.Add(ntemp)

                Next
            End If

            Dim npointpurpose As Telerik.WinControls.UI.RadTreeNode
            ' Point purposes use the Purpose text both as label and as Value.
            If ProjectList.PointPurposes.Count > 0 Then

                npointpurpose = New Telerik.WinControls.UI.RadTreeNode
                If sys.Setup = "DK" Then
                    npointpurpose.Text = "Punkt - Formål"
                Else
                    npointpurpose.Text = "Point - Purposes"
                End If
                If DisplayCheckboxes Then
                    npointpurpose.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                End If
                npointpurpose.Value = "CalraVan$PointPurposes"
                npointpurpose.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                ncodes.Nodes.Add(npointpurpose)

                For Each PointPurpose As PointPurpose In ProjectList.PointPurposes
                    Dim ntemp As New Telerik.WinControls.UI.RadTreeNode
                    ntemp.Text = PointPurpose.Purpose
                    If DisplayCheckboxes Then
                        ntemp.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    ntemp.Tag = PointPurpose
                    ntemp.Value = PointPurpose.Purpose
                    npointpurpose.Nodes.Add(ntemp)

                Next
            End If

            Dim npointuse As Telerik.WinControls.UI.RadTreeNode
            ' Point uses follow the same pattern, keyed by the Use text.
            If ProjectList.PointUses.Count > 0 Then

                npointuse = New Telerik.WinControls.UI.RadTreeNode
                If sys.Setup = "DK" Then
                    npointuse.Text = "Punkt - Anvendelser"
                Else
                    npointuse.Text = "Point - Uses"
                End If
                If DisplayCheckboxes Then
                    npointuse.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                End If
                npointuse.Value = "CalraVan$PointUses"
                npointuse.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                ncodes.Nodes.Add(npointuse)

                For Each PointUse As PointUse In ProjectList.PointUses
                    Dim ntemp As New Telerik.WinControls.UI.RadTreeNode
                    ntemp.Text = PointUse.Use
                    If DisplayCheckboxes Then
                        ntemp.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    ntemp.Tag = PointUse
                    ntemp.Value = PointUse.Use
                    npointuse.Nodes.Add(ntemp)

                Next
            End If

            Dim npointstatus As Telerik.WinControls.UI.RadTreeNode
            If ProjectList.PointStatuses.Count > 0 Then

                npointstatus = New Telerik.WinControls.UI.RadTreeNode

                If sys.Setup = "DK" Then
                    npointstatus.Text = "Punkt - Status"
                Else
                    npointstatus.Text = "Point - Status"
                End If
                If DisplayCheckboxes Then
                    npointstatus.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                End If
                ' This group's Value is the singular "CalraVan$PointStatus" while the list is
                ' PointStatuses. Code matching this group must use that exact singular string.
                npointstatus.Value = "CalraVan$PointStatus"
                npointstatus.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                ncodes.Nodes.Add(npointstatus)

                For Each PointStatus As PointStatus In ProjectList.PointStatuses
                    Dim ntemp As New Telerik.WinControls.UI.RadTreeNode
                    ntemp.Text = PointStatus.Status
                    If DisplayCheckboxes Then
                        ntemp.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    ntemp.Tag = PointStatus
                    ntemp.Value = PointStatus.Status
                    npointstatus.Nodes.Add(ntemp)

                Next
            End If

            Dim nsampletype As Telerik.WinControls.UI.RadTreeNode
            ' Soil sample types are keyed by their SampleType text.
            If ProjectList.SampleTypes.Count > 0 Then

                nsampletype = New Telerik.WinControls.UI.RadTreeNode
                If sys.Setup = "DK" Then
                    nsampletype.Text = "Jordprøver - Typer"
                Else
                    nsampletype.Text = "Soil Samples - Types"
                End If
                If DisplayCheckboxes Then
                    nsampletype.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                End If
                nsampletype.Value = "CalraVan$SampleTypes"
                nsampletype.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                ncodes.Nodes.Add(nsampletype)

                For Each SampleType As SampleType In ProjectList.SampleTypes
                    Dim ntemp As New Telerik.WinControls.UI.RadTreeNode
                    ntemp.Text = SampleType.SampleType
                    If DisplayCheckboxes Then
                        ntemp.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    ntemp.Tag = SampleType
                    ntemp.Value = SampleType.SampleType
                    nsampletype.Nodes.Add(ntemp)

                Next
            End If

            Dim nBackFillMaterial As Telerik.WinControls.UI.RadTreeNode
            ' Backfill materials are the one code group whose label can carry a suffix that is not
            ' in Value.
            If ProjectList.BackFillMaterials.Count > 0 Then

                nBackFillMaterial = New Telerik.WinControls.UI.RadTreeNode
                If sys.Setup = "DK" Then
                    nBackFillMaterial.Text = "Tilbagefyld - Materialer"
                Else
                    nBackFillMaterial.Text = "BackFill - Materials"
                End If
                If DisplayCheckboxes Then
                    nBackFillMaterial.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                End If
                nBackFillMaterial.Value = "CalraVan$BackFillMaterials"
                nBackFillMaterial.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                ncodes.Nodes.Add(nBackFillMaterial)

                For Each BackfillMaterial As BackFillMaterial In ProjectList.BackFillMaterials
                    Dim ntemp As New Telerik.WinControls.UI.RadTreeNode
                    ntemp.Text = BackfillMaterial.Material
                    ' A non-empty JupiterId is added in parentheses: Material "Sand" with
                    ' JupiterId "S" shows "Sand (S)", and an empty JupiterId shows just "Sand".
                    ' Value stays the bare Material either way, so it never carries the suffix.
                    If BackfillMaterial.JupiterId <> "" Then
                        ntemp.Text &= " (" & BackfillMaterial.JupiterId & ")"
                    End If
                    If DisplayCheckboxes Then
                        ntemp.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    ntemp.Tag = BackfillMaterial
                    ntemp.Value = BackfillMaterial.Material
                    nBackFillMaterial.Nodes.Add(ntemp)
                Next
            End If

            Dim ninterpretation As Telerik.WinControls.UI.RadTreeNode
            ' Strata interpretations are keyed by InterpretationText, the same text as the label.
            If ProjectList.Interpretations.Count > 0 Then

                ninterpretation = New Telerik.WinControls.UI.RadTreeNode
                If sys.Setup = "DK" Then
                    ninterpretation.Text = "Strata - Tolkninger"
                Else
                    ninterpretation.Text = "Strata - Interpretations"
                End If
                If DisplayCheckboxes Then
                    ninterpretation.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                End If
                ninterpretation.Value = "CalraVan$Interpretations"
                ninterpretation.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                ncodes.Nodes.Add(ninterpretation)

                For Each Interpretation As Interpretation In ProjectList.Interpretations
                    Dim ntemp As New Telerik.WinControls.UI.RadTreeNode
                    ntemp.Text = Interpretation.InterpretationText
                    If DisplayCheckboxes Then
                        ntemp.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    ntemp.Tag = Interpretation
                    ntemp.Value = Interpretation.InterpretationText
                    ninterpretation.Nodes.Add(ntemp)
                Next
            End If

            Dim nlayer As Telerik.WinControls.UI.RadTreeNode
            ' Layer series are the only code group with a second level: each series node can own a
            ' Layers sub-group holding its layers.
            If ProjectList.LayerSeries.Count > 0 Then

                nlayer = New Telerik.WinControls.UI.RadTreeNode
                If sys.Setup = "DK" Then
                    nlayer.Text = "Strata - Lagserier"
                Else
                    nlayer.Text = "Strata - Layer Series"
                End If
                If DisplayCheckboxes Then
                    nlayer.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                End If
                nlayer.Value = "CalraVan$LayerSeries"
                nlayer.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                ncodes.Nodes.Add(nlayer)

                For Each LayerSeries As LayerSeries In ProjectList.LayerSeries

                    Dim nLayerSeries As New Telerik.WinControls.UI.RadTreeNode
                    nLayerSeries.Text = LayerSeries.Series
                    If DisplayCheckboxes Then
                        nLayerSeries.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    nLayerSeries.Tag = LayerSeries
                    ' Series are keyed by SeriesId, while the label shows the Series text.
                    nLayerSeries.Value = LayerSeries.SeriesId
                    nlayer.Nodes.Add(nLayerSeries)

                    ' A series with no layers gets no Layers sub-group, but the series node itself
                    ' is still added above.
                    If LayerSeries.Layers.Count > 0 Then
                        Dim nlayer1 As New Telerik.WinControls.UI.RadTreeNode
                        ' The Layers sub-group label is English in both setups, unlike most group
                        ' labels in this method.
                        nlayer1.Text = "Layers"
                        If DisplayCheckboxes Then
                            nlayer1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                        End If
                        nlayer1.Value = "CalraVan$Layers"
                        nlayer1.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                        nLayerSeries.Nodes.Add(nlayer1)

                        For Each Layer As Layer In LayerSeries.Layers
                            Dim ntemp As New Telerik.WinControls.UI.RadTreeNode
                            ntemp.Text = Layer.Layer
                            If DisplayCheckboxes Then
                                ntemp.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                            End If
                            ntemp.Tag = Layer
                            ' Layers are keyed by LayerId. Project.LayerSeries.Layers is looked up
                            ' by the same LayerId further down when point and project summaries
                            ' are labeled.
                            ntemp.Value = Layer.LayerId
                            nlayer1.Nodes.Add(ntemp)
                        Next

                    End If

                Next

            End If

            Dim nAnalysisProject As Telerik.WinControls.UI.RadTreeNode
            ' From here on, the analysis code groups key each record with a word prefix plus a
            ' formatted id instead of the raw id.
            If ProjectList.AnalysisProjects.Count > 0 Then

                nAnalysisProject = New Telerik.WinControls.UI.RadTreeNode

                If sys.Setup = "DK" Then
                    nAnalysisProject.Text = "Analyseprøver - Projektkode"
                Else
                    nAnalysisProject.Text = "Analysis Samples - Project code"
                End If
                If DisplayCheckboxes Then
                    nAnalysisProject.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                End If
                nAnalysisProject.Value = "CalraVan$AnalysisProjects"
                nAnalysisProject.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                ncodes.Nodes.Add(nAnalysisProject)

                For Each AnalysisProject As AnalysisProject In ProjectList.AnalysisProjects
                    Dim ntemp As New Telerik.WinControls.UI.RadTreeNode
                    ' The label joins code, name and JupiterId, with the parentheses present even
                    ' when JupiterId is empty. ProjectCode 5, Project "Survey" and JupiterId "A1"
                    ' give "5 - Survey (A1)".
                    ntemp.Text = AnalysisProject.ProjectCode & " - " & AnalysisProject.Project & " (" & AnalysisProject.JupiterId & ")"
                    If DisplayCheckboxes Then
                        ntemp.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    ntemp.Tag = AnalysisProject
                    ' Value is "ProjectCode" plus the code padded to at least two digits by the
                    ' "00" format. 5 gives "ProjectCode05", 12 gives "ProjectCode12", and 123
                    ' gives "ProjectCode123", with no truncation.
                    ntemp.Value = "ProjectCode" & Format(AnalysisProject.ProjectCode, "00")
                    nAnalysisProject.Nodes.Add(ntemp)

                Next
            End If

            Dim nAnalysisPurpose As Telerik.WinControls.UI.RadTreeNode
            If ProjectList.AnalysisPurposes.Count > 0 Then

                nAnalysisPurpose = New Telerik.WinControls.UI.RadTreeNode
                If sys.Setup = "DK" Then
                    nAnalysisPurpose.Text = "Analyseprøver - Formål"
                Else
                    nAnalysisPurpose.Text = "Analysis Samples - Purposes"
                End If
                If DisplayCheckboxes Then
                    nAnalysisPurpose.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                End If
                nAnalysisPurpose.Value = "CalraVan$AnalysisPurposes"
                nAnalysisPurpose.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                ncodes.Nodes.Add(nAnalysisPurpose)

                For Each AnalysisPurpose As AnalysisPurpose In ProjectList.AnalysisPurposes
                    Dim ntemp As New Telerik.WinControls.UI.RadTreeNode
                    ' The label puts the numeric id before the text, e.g. PurposeId 3 and Purpose
                    ' "Control" give "3 - Control".
                    ntemp.Text = AnalysisPurpose.PurposeId & " - " & AnalysisPurpose.Purpose
                    If DisplayCheckboxes Then
                        ntemp.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    ntemp.Tag = AnalysisPurpose
                    ' Purpose keys use two-digit padding, so PurposeId 3 gives "Purpose03".
                    ' Because each group has its own prefix, Purpose03 and Scope03 are distinct
                    ' Values even though both ids are 3.
                    ntemp.Value = "Purpose" & Format(AnalysisPurpose.PurposeId, "00")
                    nAnalysisPurpose.Nodes.Add(ntemp)

                Next
            End If

            Dim nAnalysisQuality As Telerik.WinControls.UI.RadTreeNode
            If ProjectList.AnalysisQualities.Count > 0 Then

                nAnalysisQuality = New Telerik.WinControls.UI.RadTreeNode

                If sys.Setup = "DK" Then
                    nAnalysisQuality.Text = "Analyseprøver - Kvalitetskoder"
                Else
                    nAnalysisQuality.Text = "Analysis Samples - Qualities"
                End If
                If DisplayCheckboxes Then
                    nAnalysisQuality.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                End If
                ' This group's Value ends in "Node", unlike its siblings, so code matching the
                ' qualities group must use "CalraVan$AnalysisQualitiesNode" exactly.
                nAnalysisQuality.Value = "CalraVan$AnalysisQualitiesNode"
                nAnalysisQuality.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                ncodes.Nodes.Add(nAnalysisQuality)

                For Each AnalysisQuality As AnalysisQuality In ProjectList.AnalysisQualities
                    Dim ntemp As New Telerik.WinControls.UI.RadTreeNode
                    ntemp.Text = AnalysisQuality.QualityId & " - " & AnalysisQuality.QualityId
                    If DisplayCheckboxes Then
                        ntemp.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    ntemp.Tag = AnalysisQuality
                    ' Quality keys take the "Quality" prefix with two-digit padding, e.g.
                    ' QualityId 7 gives "Quality07".
                    ntemp.Value = "Quality" & Format(AnalysisQuality.QualityId, "00")
                    nAnalysisQuality.Nodes.Add(ntemp)

                Next
            End If

            Dim nAnalysisScope As Telerik.WinControls.UI.RadTreeNode
            If ProjectList.AnalysisScopes.Count > 0 Then

                nAnalysisScope = New Telerik.WinControls.UI.RadTreeNode
                If sys.Setup = "DK" Then
                    nAnalysisScope.Text = "Analyseprøver - Omfang"
                Else
                    nAnalysisScope.Text = "Analysis Samples - Scopes"
                End If
                If DisplayCheckboxes Then
                    nAnalysisScope.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                End If
                nAnalysisScope.Value = "CalraVan$AnalysisScopes"
                nAnalysisScope.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                ncodes.Nodes.Add(nAnalysisScope)

                For Each AnalysisScope As AnalysisScope In ProjectList.AnalysisScopes
                    Dim ntemp As New Telerik.WinControls.UI.RadTreeNode
                    ' The label is id then text, e.g. ScopeId 2 and Scope "Full" give "2 - Full".
                    ntemp.Text = AnalysisScope.ScopeId & " - " & AnalysisScope.Scope
                    If DisplayCheckboxes Then
                        ntemp.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    ntemp.Tag = AnalysisScope
                    ' Scope keys are padded to two digits: ScopeId 2 gives "Scope02", and an id of
                    ' 100 or more keeps all its digits.
                    ntemp.Value = "Scope" & Format(AnalysisScope.ScopeId, "00")
                    nAnalysisScope.Nodes.Add(ntemp)

                Next
            End If

            Dim nAnalysisEquipment As Telerik.WinControls.UI.RadTreeNode
            If ProjectList.AnalysisEquipments.Count > 0 Then

                nAnalysisEquipment = New Telerik.WinControls.UI.RadTreeNode
                If sys.Setup = "DK" Then
                    nAnalysisEquipment.Text = "Analyseprøver - Udstyr"
                Else
                    nAnalysisEquipment.Text = "Analysis Samples - Equipments"
                End If
                If DisplayCheckboxes Then
                    nAnalysisEquipment.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                End If
                nAnalysisEquipment.Value = "CalraVan$AnalysisEquipments"
                nAnalysisEquipment.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                ncodes.Nodes.Add(nAnalysisEquipment)

                For Each AnalysisEquipment As AnalysisEquipment In ProjectList.AnalysisEquipments
                    Dim ntemp As New Telerik.WinControls.UI.RadTreeNode
                    ntemp.Text = AnalysisEquipment.EquipmentId & " - " & AnalysisEquipment.Equipment
                    If DisplayCheckboxes Then
                        ntemp.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    ntemp.Tag = AnalysisEquipment
                    ' Equipment keys follow the same two-digit rule, e.g. EquipmentId 9 gives
                    ' "Equipment09".
                    ntemp.Value = "Equipment" & Format(AnalysisEquipment.EquipmentId, "00")
                    nAnalysisEquipment.Nodes.Add(ntemp)

                Next
            End If

            Dim nAnalysisOdeur As Telerik.WinControls.UI.RadTreeNode
            If ProjectList.AnalysisOdeurs.Count > 0 Then

                nAnalysisOdeur = New Telerik.WinControls.UI.RadTreeNode
                If sys.Setup = "DK" Then
                    nAnalysisOdeur.Text = "Analyseprøver - Lugte"
                Else
                    nAnalysisOdeur.Text = "Analysis Samples - Odeurs"
                End If
                If DisplayCheckboxes Then
                    nAnalysisOdeur.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                End If
                nAnalysisOdeur.Value = "CalraVan$AnalysisOdeurs"
                nAnalysisOdeur.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                ncodes.Nodes.Add(nAnalysisOdeur)

                For Each AnalysisOdeur As AnalysisOdeur In ProjectList.AnalysisOdeurs
                    Dim ntemp As New Telerik.WinControls.UI.RadTreeNode
                    ntemp.Text = AnalysisOdeur.OdeurId & " - " & AnalysisOdeur.Odeur
                    If DisplayCheckboxes Then
                        ntemp.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    ntemp.Tag = AnalysisOdeur
                    ' Odeur keys use the "Odeur" prefix with two-digit padding, e.g. OdeurId 4
                    ' gives "Odeur04".
                    ntemp.Value = "Odeur" & Format(AnalysisOdeur.OdeurId, "00")
                    nAnalysisOdeur.Nodes.Add(ntemp)

                Next
            End If

            Dim nAnalysisTaste As Telerik.WinControls.UI.RadTreeNode
            If ProjectList.AnalysisTastes.Count > 0 Then

                nAnalysisTaste = New Telerik.WinControls.UI.RadTreeNode
                If sys.Setup = "DK" Then
                    nAnalysisTaste.Text = "Analyseprøver - Smag"
                Else
                    nAnalysisTaste.Text = "Analysis Samples - Tastes"
                End If
                If DisplayCheckboxes Then
                    nAnalysisTaste.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                End If
                nAnalysisTaste.Value = "CalraVan$AnalysisTastes"
                nAnalysisTaste.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                ncodes.Nodes.Add(nAnalysisTaste)

                For Each AnalysisTaste As AnalysisTaste In ProjectList.AnalysisTastes
                    Dim ntemp As New Telerik.WinControls.UI.RadTreeNode
                    ntemp.Text = AnalysisTaste.TasteId & " - " & AnalysisTaste.Taste
                    If DisplayCheckboxes Then
                        ntemp.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    ntemp.Tag = AnalysisTaste
                    ' Taste keys use the "Taste" prefix with two-digit padding.
                    ntemp.Value = "Taste" & Format(AnalysisTaste.TasteId, "00")
                    nAnalysisTaste.Nodes.Add(ntemp)

                Next
            End If

            Dim nAnalysisLook As Telerik.WinControls.UI.RadTreeNode
            If ProjectList.AnalysisLooks.Count > 0 Then

                nAnalysisLook = New Telerik.WinControls.UI.RadTreeNode
                If sys.Setup = "DK" Then
                    nAnalysisLook.Text = "Analyseprøver - Udseende"
                Else
                    nAnalysisLook.Text = "Analysis Samples - Looks"
                End If
                If DisplayCheckboxes Then
                    nAnalysisLook.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                End If
                nAnalysisLook.Value = "CalraVan$AnalysisLooks"
                nAnalysisLook.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                ncodes.Nodes.Add(nAnalysisLook)

                For Each AnalysisLook As AnalysisLook In ProjectList.AnalysisLooks
                    Dim ntemp As New Telerik.WinControls.UI.RadTreeNode
                    ntemp.Text = AnalysisLook.LookId & " - " & AnalysisLook.Look
                    If DisplayCheckboxes Then
                        ntemp.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    ntemp.Tag = AnalysisLook
                    ' Look keys use the "Look" prefix with two-digit padding, e.g. LookId 11 gives
                    ' "Look11".
                    ntemp.Value = "Look" & Format(AnalysisLook.LookId, "00")
                    nAnalysisLook.Nodes.Add(ntemp)

                Next
            End If

            Dim nAnalysisColor As Telerik.WinControls.UI.RadTreeNode
            If ProjectList.AnalysisColors.Count > 0 Then

                nAnalysisColor = New Telerik.WinControls.UI.RadTreeNode
                If sys.Setup = "DK" Then
                    nAnalysisColor.Text = "Analyseprøver - Farver"
                Else
                    nAnalysisColor.Text = "Analysis Samples - Colors"
                End If
                If DisplayCheckboxes Then
                    nAnalysisColor.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                End If
                nAnalysisColor.Value = "CalraVan$AnalysisColors"
                nAnalysisColor.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                ncodes.Nodes.Add(nAnalysisColor)

                For Each AnalysisColor As AnalysisColor In ProjectList.AnalysisColors
                    Dim ntemp As New Telerik.WinControls.UI.RadTreeNode
                    ntemp.Text = AnalysisColor.ColorId & " - " & AnalysisColor.Color
                    If DisplayCheckboxes Then
                        ntemp.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    ntemp.Tag = AnalysisColor
                    ' Color keys use the "Color" prefix with two-digit padding, e.g. ColorId 1
                    ' gives "Color01".
                    ntemp.Value = "Color" & Format(AnalysisColor.ColorId, "00")
                    nAnalysisColor.Nodes.Add(ntemp)

                Next
            End If

            ' The analysis-value code groups from here to Fractions pad their ids to four digits
            ' instead of two.
            Dim nAnalysisParameter As Telerik.WinControls.UI.RadTreeNode
            If ProjectList.AnalysisParameters.Count > 0 Then

                nAnalysisParameter = New Telerik.WinControls.UI.RadTreeNode
                If sys.Setup = "DK" Then
                    nAnalysisParameter.Text = "Analyseværdier - Parametre"
                Else
                    nAnalysisParameter.Text = "Analysis Values - Parameters"
                End If
                If DisplayCheckboxes Then
                    nAnalysisParameter.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                End If
                nAnalysisParameter.Value = "CalraVan$AnalysisParameters"
                nAnalysisParameter.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                ncodes.Nodes.Add(nAnalysisParameter)

                For Each AnalysisParameter As AnalysisParameter In ProjectList.AnalysisParameters
                    Dim ntemp As New Telerik.WinControls.UI.RadTreeNode
                    ntemp.Text = AnalysisParameter.ParameterId & " - " & AnalysisParameter.Parameter
                    If DisplayCheckboxes Then
                        ntemp.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    ntemp.Tag = AnalysisParameter
                    ' Four-digit padding: ParameterId 42 gives "Parameter0042", and 12345 gives
                    ' "Parameter12345", since the format only sets a minimum width.
                    ntemp.Value = "Parameter" & Format(AnalysisParameter.ParameterId, "0000")
                    nAnalysisParameter.Nodes.Add(ntemp)

                Next
            End If

            Dim nAnalysisMethod As Telerik.WinControls.UI.RadTreeNode
            If ProjectList.AnalysisMethods.Count > 0 Then

                nAnalysisMethod = New Telerik.WinControls.UI.RadTreeNode
                If sys.Setup = "DK" Then
                    nAnalysisMethod.Text = "Analyseværdier - Metoder"
                Else
                    nAnalysisMethod.Text = "Analysis Values - Methods"
                End If
                If DisplayCheckboxes Then
                    nAnalysisMethod.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                End If
                nAnalysisMethod.Value = "CalraVan$AnalysisMethods"
                nAnalysisMethod.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                ncodes.Nodes.Add(nAnalysisMethod)

                For Each AnalysisMethod As AnalysisMethod In ProjectList.AnalysisMethods
                    Dim ntemp As New Telerik.WinControls.UI.RadTreeNode
                    ntemp.Text = AnalysisMethod.MethodId & " - " & AnalysisMethod.Method
                    If DisplayCheckboxes Then
                        ntemp.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    ntemp.Tag = AnalysisMethod
                    ' Method keys are "Method" plus a four-digit id, e.g. MethodId 310 gives
                    ' "Method0310".
                    ntemp.Value = "Method" & Format(AnalysisMethod.MethodId, "0000")
                    nAnalysisMethod.Nodes.Add(ntemp)

                Next
            End If

            Dim nAnalysisAttribute As Telerik.WinControls.UI.RadTreeNode
            If ProjectList.AnalysisAttributes.Count > 0 Then

                nAnalysisAttribute = New Telerik.WinControls.UI.RadTreeNode
                If sys.Setup = "DK" Then
                    nAnalysisAttribute.Text = "Analyseværdier - Attributter"
                Else
                    nAnalysisAttribute.Text = "Analysis Values - Attributes"
                End If
                If DisplayCheckboxes Then
                    nAnalysisAttribute.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                End If
                nAnalysisAttribute.Value = "CalraVan$AnalysisAttributes"
                nAnalysisAttribute.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                ncodes.Nodes.Add(nAnalysisAttribute)

                For Each AnalysisAttribute As AnalysisAttribute In ProjectList.AnalysisAttributes
                    Dim ntemp As New Telerik.WinControls.UI.RadTreeNode
                    ' The attribute label is the Attribute code, a dash and its Description.
                    ntemp.Text = AnalysisAttribute.Attribute & " - " & AnalysisAttribute.Description
                    If DisplayCheckboxes Then
                        ntemp.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    ntemp.Tag = AnalysisAttribute
                    ' Attribute keys get no number format: the Attribute value is appended as it
                    ' stands, so Attribute "pH" gives "AttributepH".
                    ntemp.Value = "Attribute" & AnalysisAttribute.Attribute
                    nAnalysisAttribute.Nodes.Add(ntemp)

                Next
            End If

            Dim nAnalysisUnit As Telerik.WinControls.UI.RadTreeNode
            If ProjectList.AnalysisUnits.Count > 0 Then

                nAnalysisUnit = New Telerik.WinControls.UI.RadTreeNode
                If sys.Setup = "DK" Then
                    nAnalysisUnit.Text = "Analyseværdier - Enheder"
                Else
                    nAnalysisUnit.Text = "Analysis Values - Units"
                End If
                If DisplayCheckboxes Then
                    nAnalysisUnit.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                End If
                nAnalysisUnit.Value = "CalraVan$AnalysisUnits"
                nAnalysisUnit.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                ncodes.Nodes.Add(nAnalysisUnit)

                For Each AnalysisUnit As AnalysisUnit In ProjectList.AnalysisUnits
                    Dim ntemp As New Telerik.WinControls.UI.RadTreeNode
                    ntemp.Text = AnalysisUnit.UnitId & " - " & AnalysisUnit.Unit
                    If DisplayCheckboxes Then
                        ntemp.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    ntemp.Tag = AnalysisUnit
                    ' Unit keys are "Unit" plus a four-digit id, e.g. UnitId 5 gives "Unit0005".
                    ntemp.Value = "Unit" & Format(AnalysisUnit.UnitId, "0000")
                    nAnalysisUnit.Nodes.Add(ntemp)

                Next
            End If

            Dim nAnalysisSite As Telerik.WinControls.UI.RadTreeNode
            If ProjectList.AnalysisSites.Count > 0 Then

                nAnalysisSite = New Telerik.WinControls.UI.RadTreeNode
                If sys.Setup = "DK" Then
                    nAnalysisSite.Text = "Analyseværdier - Analysesteder"
                Else
                    nAnalysisSite.Text = "Analysis Values - Sites"

                End If
                If DisplayCheckboxes Then
                    nAnalysisSite.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                End If
                nAnalysisSite.Value = "CalraVan$AnalysisSites"
                nAnalysisSite.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                ncodes.Nodes.Add(nAnalysisSite)

                For Each AnalysisSite As AnalysisSite In ProjectList.AnalysisSites
                    Dim ntemp As New Telerik.WinControls.UI.RadTreeNode
                    ntemp.Text = AnalysisSite.SiteId & " - " & AnalysisSite.Site
                    If DisplayCheckboxes Then
                        ntemp.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    ntemp.Tag = AnalysisSite
                    ' Site keys are "Site" plus a four-digit id.
                    ntemp.Value = "Site" & Format(AnalysisSite.SiteId, "0000")
                    nAnalysisSite.Nodes.Add(ntemp)

                Next
            End If

            Dim nAnalysisLaboratory As Telerik.WinControls.UI.RadTreeNode
            If ProjectList.AnalysisLaboratories.Count > 0 Then

                nAnalysisLaboratory = New Telerik.WinControls.UI.RadTreeNode
                If sys.Setup = "DK" Then
                    nAnalysisLaboratory.Text = "Analyseværdier - Laboratorier"
                Else
                    nAnalysisLaboratory.Text = "Analysis Values - Laboratories"
                End If
                If DisplayCheckboxes Then
                    nAnalysisLaboratory.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                End If
                nAnalysisLaboratory.Value = "CalraVan$AnalysisLaboratories"
                nAnalysisLaboratory.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                ncodes.Nodes.Add(nAnalysisLaboratory)

                For Each AnalysisLaboratory As AnalysisLaboratory In ProjectList.AnalysisLaboratories
                    Dim ntemp As New Telerik.WinControls.UI.RadTreeNode
                    ntemp.Text = AnalysisLaboratory.LaboratoryId & " - " & AnalysisLaboratory.Laboratory
                    If DisplayCheckboxes Then
                        ntemp.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    ntemp.Tag = AnalysisLaboratory
                    ' Laboratory keys are "Laboratory" plus a four-digit id, e.g. LaboratoryId 27
                    ' gives "Laboratory0027".
                    ntemp.Value = "Laboratory" & Format(AnalysisLaboratory.LaboratoryId, "0000")
                    nAnalysisLaboratory.Nodes.Add(ntemp)

                Next
            End If

            Dim nAnalysisPreparation As Telerik.WinControls.UI.RadTreeNode
            If ProjectList.AnalysisPreparations.Count > 0 Then

                nAnalysisPreparation = New Telerik.WinControls.UI.RadTreeNode
                If sys.Setup = "DK" Then
                    nAnalysisPreparation.Text = "Analyseværdier - Forbehandling"
                Else
                    nAnalysisPreparation.Text = "Analysis Values - Preparations"

                End If
                If DisplayCheckboxes Then
                    nAnalysisPreparation.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                End If
                nAnalysisPreparation.Value = "CalraVan$AnalysisPreparations"
                nAnalysisPreparation.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                ncodes.Nodes.Add(nAnalysisPreparation)

                For Each AnalysisPreparation As AnalysisPreparation In ProjectList.AnalysisPreparations
                    Dim ntemp As New Telerik.WinControls.UI.RadTreeNode
                    ntemp.Text = AnalysisPreparation.PreparationId & " - " & AnalysisPreparation.Preparation
                    If DisplayCheckboxes Then
                        ntemp.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    ntemp.Tag = AnalysisPreparation
                    ' Preparation keys are "Preparation" plus a four-digit id.
                    ntemp.Value = "Preparation" & Format(AnalysisPreparation.PreparationId, "0000")
                    nAnalysisPreparation.Nodes.Add(ntemp)

                Next
            End If

            Dim nAnalysisPreservation As Telerik.WinControls.UI.RadTreeNode
            If ProjectList.AnalysisPreservations.Count > 0 Then

                nAnalysisPreservation = New Telerik.WinControls.UI.RadTreeNode
                If sys.Setup = "DK" Then
                    nAnalysisPreservation.Text = "Analyseværdier - Konservering"
                Else
                    nAnalysisPreservation.Text = "Analysis Values - Preservations"

                End If
                If DisplayCheckboxes Then
                    nAnalysisPreservation.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                End If
                nAnalysisPreservation.Value = "CalraVan$AnalysisPreservations"
                nAnalysisPreservation.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                ncodes.Nodes.Add(nAnalysisPreservation)

                For Each AnalysisPreservation As AnalysisPreservation In ProjectList.AnalysisPreservations
                    Dim ntemp As New Telerik.WinControls.UI.RadTreeNode
                    ntemp.Text = AnalysisPreservation.PreservationId & " - " & AnalysisPreservation.Preservation
                    If DisplayCheckboxes Then
                        ntemp.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    ntemp.Tag = AnalysisPreservation
                    ' Preservation keys are "Preservation" plus a four-digit id.
                    ntemp.Value = "Preservation" & Format(AnalysisPreservation.PreservationId, "0000")
                    nAnalysisPreservation.Nodes.Add(ntemp)

                Next
            End If

            Dim nAnalysisPackaging As Telerik.WinControls.UI.RadTreeNode
            If ProjectList.AnalysisPackagings.Count > 0 Then

                nAnalysisPackaging = New Telerik.WinControls.UI.RadTreeNode
                If sys.Setup = "DK" Then
                    nAnalysisPackaging.Text = "Analyseværdier - Emballage"
                Else
                    nAnalysisPackaging.Text = "Analysis Values - Packagings"
                End If
                If DisplayCheckboxes Then
                    nAnalysisPackaging.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                End If
                nAnalysisPackaging.Value = "CalraVan$AnalysisPackagings"
                nAnalysisPackaging.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                ncodes.Nodes.Add(nAnalysisPackaging)

                For Each AnalysisPackaging As AnalysisPackaging In ProjectList.AnalysisPackagings
                    Dim ntemp As New Telerik.WinControls.UI.RadTreeNode
                    ntemp.Text = AnalysisPackaging.PackagingId & " - " & AnalysisPackaging.Packaging
                    If DisplayCheckboxes Then
                        ntemp.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    ntemp.Tag = AnalysisPackaging
                    ' Packaging keys are "Packaging" plus a four-digit id.
                    ntemp.Value = "Packaging" & Format(AnalysisPackaging.PackagingId, "0000")
                    nAnalysisPackaging.Nodes.Add(ntemp)

                Next
            End If

            Dim nAnalysisFraction As Telerik.WinControls.UI.RadTreeNode
            If ProjectList.AnalysisFractions.Count > 0 Then

                nAnalysisFraction = New Telerik.WinControls.UI.RadTreeNode
                If sys.Setup = "DK" Then
                    nAnalysisFraction.Text = "Analyseværdier - Fraktioner"
                Else
                    nAnalysisFraction.Text = "Analysis Values - Fractions"

                End If
                If DisplayCheckboxes Then
                    nAnalysisFraction.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                End If
                nAnalysisFraction.Value = "CalraVan$AnalysisFractions"
                nAnalysisFraction.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                ncodes.Nodes.Add(nAnalysisFraction)

                For Each AnalysisFraction As AnalysisFraction In ProjectList.AnalysisFractions
                    Dim ntemp As New Telerik.WinControls.UI.RadTreeNode
                    ntemp.Text = AnalysisFraction.FractionId & " - " & AnalysisFraction.Fraction
                    If DisplayCheckboxes Then
                        ntemp.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    ntemp.Tag = AnalysisFraction
                    ' Fraction keys are "Fraction" plus a four-digit id, e.g. FractionId 3 gives
                    ' "Fraction0003".
                    ntemp.Value = "Fraction" & Format(AnalysisFraction.FractionId, "0000")
                    nAnalysisFraction.Nodes.Add(ntemp)

                Next
            End If

            Dim nCPTCone As Telerik.WinControls.UI.RadTreeNode
            If ProjectList.CPTCones.Count > 0 Then

                nCPTCone = New Telerik.WinControls.UI.RadTreeNode
                ' Both branches assign the same "CPT Cones" text, so this label does not change
                ' with the setup.
                If sys.Setup = "DK" Then
                    nCPTCone.Text = "CPT Cones"
                Else
                    nCPTCone.Text = "CPT Cones"

                End If
                If DisplayCheckboxes Then
                    nCPTCone.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                End If
                nCPTCone.Value = "CalraVan$CPTCones"
                nCPTCone.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                ncodes.Nodes.Add(nCPTCone)

                For Each CPTCone As CPTCone In ProjectList.CPTCones
                    Dim ntemp As New Telerik.WinControls.UI.RadTreeNode
                    ntemp.Text = CPTCone.Cone
                    If DisplayCheckboxes Then
                        ntemp.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    ntemp.Tag = CPTCone
                    ' Cones are keyed by ConeId, while the label shows the Cone text.
                    ntemp.Value = CPTCone.ConeId
                    nCPTCone.Nodes.Add(ntemp)

                Next
            End If

            ' Projects are handled in ProjectList.Projects order. Each one gets exactly one
            ' progress step before its node is built, matching the maximum set by ProgressBegin.
            For Each Project As Project In ProjectList.Projects
                Row += 1
                ' The progress message names the database and project. DBShort "MAIN" with
                ' ProjectNo "1001" and Title "Harbour" shows "Loading Project: MAIN > 1001
                ' Harbour".
                cFormMain.ProgressIncrement("Loading Project: " & DBShort & " > " & Project.ProjectNo & " " & Project.Title, 1)
                ' Abort is checked after the increment. On abort, the current project and all
                ' later ones are left out, and control falls through to the root Expand after the
                ' loop, keeping the projects already added.
                If cFormMain.Abort Then Exit For

                Dim nproject As New Telerik.WinControls.UI.RadTreeNode
                ' The base label is ProjectNo, a dash and the Title, e.g. "1001 - Harbour".
                nproject.Text = Project.ProjectNo & " - " & Project.Title
                ' JupiterId is shown only when positive, so 0 or a negative value leaves the base
                ' label. With 55 the label reads "1001 - Harbour  (55)", with two spaces before
                ' the parenthesis.
                If Project.JupiterId > 0 Then
                    nproject.Text &= "  (" & Project.JupiterId.ToString & ")"
                End If
                If DisplayCheckboxes Then
                    nproject.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                End If
                nproject.Tag = Project
                ' Project nodes are keyed by ProjectId. The project object in Tag is the same
                ' object whose child lists feed every branch below.
                nproject.Value = Project.ProjectId

                ' IncludeDocuments controls both this project-level data-file group and the
                ' per-point Documents group further down; neither is built when it is False.
                If IncludeDocuments Then

                    ' DataFiles is built in memory first and attached only after at least one file
                    ' has been found.
                    Dim DataFiles As New Telerik.WinControls.UI.RadTreeNode
                    If sys.Setup = "DK" Then
                        DataFiles.Text = "Datafiler"
                    Else
                        DataFiles.Text = "Data Files"
                    End If
                    If DisplayCheckboxes Then
                        DataFiles.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    DataFiles.Value = "CalraVan$DataFiles"
                    DataFiles.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)


                    ' The path is nz(Project.ProjectFolder, sys.WrkPath), a backslash, and
                    ' ProjectNo with ".GeoXML"; for ProjectNo 1001 the file name part is
                    ' "1001.GeoXML".
                    Dim NameGEO As String = nz(Project.ProjectFolder, sys.WrkPath) & "\" &
                                                         Project.ProjectNo & ".GeoXML"
                    ' Dir returns an empty string when nothing matches the path, so a node is
                    ' added only for a file that exists on disk at the moment the tree is loaded.
                    If Dir(NameGEO) <> "" Then

                        ' A new ProjectDocument is made for the found file from the project, the
                        ' bare file name and the full path, and it becomes the node's Tag.
                        Dim ProjectDocument As New PointUtilities.ProjectDocument(Project,
                                Project.ProjectNo & ".GeoXML",
                                NameGEO)
                        Dim nProjectDocument As New Telerik.WinControls.UI.RadTreeNode
                        If sys.Setup = "DK" Then
                            nProjectDocument.Text = "Datafil: " & Project.ProjectNo & ".GeoXML"
                        Else
                            nProjectDocument.Text = "Data File: " & Project.ProjectNo & ".GeoXML"
                        End If

                        If DisplayCheckboxes Then
                            nProjectDocument.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                        End If
                        nProjectDocument.Tag = ProjectDocument
                        ' Value is the full file path rather than an id, so code reading a
                        ' data-file node back receives a path string in Value.
                        nProjectDocument.Value = NameGEO
                        DataFiles.Nodes.Add(nProjectDocument)
                    End If

                    Dim NameAGS As String = nz(Project.ProjectFolder, sys.WrkPath) & "\" &
                                                         Project.ProjectNo & ".ags"
                    ' The .ags file is checked independently of the .GeoXML file, so a project can
                    ' show either, both or neither data file.
                    If Dir(nz(Project.ProjectFolder, sys.WrkPath) & "\" &
                                                         Project.ProjectNo & ".ags") <> "" Then

                        Dim ProjectDocument As New PointUtilities.ProjectDocument(Project,
                                Project.ProjectNo & ".ags",
                                NameAGS)
                        Dim nProjectDocument As New Telerik.WinControls.UI.RadTreeNode
                        If sys.Setup = "DK" Then
                            nProjectDocument.Text = "Datafil: " & Project.ProjectNo & ".ags"
                        Else
                            nProjectDocument.Text = "Data File: " & Project.ProjectNo & ".ags"
                        End If

                        If DisplayCheckboxes Then
                            nProjectDocument.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                        End If
                        nProjectDocument.Tag = ProjectDocument
                        ' As with the .GeoXML node, Value holds the full .ags path.
                        nProjectDocument.Value = NameAGS
                        DataFiles.Nodes.Add(nProjectDocument)
                    End If

                    ' DataFiles is attached only when at least one file was found. Because this
                    ' happens before anything else is added to the project node, the group, when
                    ' present, is the project's first child.
                    If DataFiles.Nodes.Count > 0 Then
                        nproject.Nodes.Add(DataFiles)
                    End If

                End If

                ' The project node joins the root here, before its remaining groups are built. The
                ' progress step for this project has already been counted.
                nprojekt.Nodes.Add(nproject)

                ' Aquifers come first among the project's record groups and are shown only when
                ' the project has any.
                If Project.Aquifers.Count > 0 Then

                    Dim naquifer As New Telerik.WinControls.UI.RadTreeNode
                    If sys.Setup = "DK" Then
                        naquifer.Text = "Grundvandsmagasiner"
                    Else
                        naquifer.Text = "Aquifers"
                    End If
                    If DisplayCheckboxes Then
                        naquifer.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    naquifer.Value = "CalraVan$Aquifers"
                    naquifer.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                    nproject.Nodes.Add(naquifer)

                    For Each Aquifer As Aquifer In Project.Aquifers
                        Dim ntemp As New Telerik.WinControls.UI.RadTreeNode
                        ' The label is AquiferNo and the Aquifer text, e.g. 2 and "Upper" give "2
                        ' - Upper", while Value holds AquiferId.
                        ntemp.Text = Aquifer.AquiferNo.ToString & " - " & Aquifer.Aquifer
                        If DisplayCheckboxes Then
                            ntemp.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                        End If
                        ntemp.Tag = Aquifer
                        ntemp.Value = Aquifer.AquiferId
                        naquifer.Nodes.Add(ntemp)
                    Next
                End If

                ' Project phases are listed when present, and each label can carry a date range.
                If Project.ProjectPhases.Count > 0 Then

                    Dim nprojectphase As New Telerik.WinControls.UI.RadTreeNode
                    If sys.Setup = "DK" Then
                        nprojectphase.Text = "Projektfaser"
                    Else
                        nprojectphase.Text = "Project Phases"
                    End If
                    If DisplayCheckboxes Then
                        nprojectphase.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    nprojectphase.Value = "CalraVan$ProjectPhases"
                    nprojectphase.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                    nproject.Nodes.Add(nprojectphase)

                    For Each ProjectPhase As ProjectPhase In Project.ProjectPhases
                        Dim ntemp As New Telerik.WinControls.UI.RadTreeNode
                        ' Phase "A" with Description "Drill" first gives "A " and then "A  -
                        ' Drill", with two spaces, because the phase text already ends in a space.
                        ' Without a description the label is "A " with a trailing space.
                        T = ProjectPhase.Phase & " "
                        If ProjectPhase.Description <> "" Then
                            T &= " - " & ProjectPhase.Description
                        End If
                        ' The date range is appended only when both PhaseStart and PhaseEnd are
                        ' later than #1/1/1900#; if either is not, no dates appear. With both set,
                        ' the text gains " (start - end)" with each date formatted yyyy-MM-dd.
                        If ProjectPhase.PhaseStart > #1/1/1900# And ProjectPhase.PhaseEnd > #1/1/1900# Then
                            If ProjectPhase.PhaseStart > #1/1/1900# Then
                                T &= " (" & Format(ProjectPhase.PhaseStart, "yyyy-MM-dd")
                            End If
                            If ProjectPhase.PhaseEnd > #1/1/1900# Then
                                T &= " - " & Format(ProjectPhase.PhaseEnd, "yyyy-MM-dd") & ")"
                            End If
                        End If

                        ntemp.Text = T
                        If DisplayCheckboxes Then
                            ntemp.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                        End If
                        ntemp.Tag = ProjectPhase
                        ' Phases are keyed by PhaseId, while the label is the built text.
                        ntemp.Value = ProjectPhase.PhaseId
                        nprojectphase.Nodes.Add(ntemp)
                    Next
                End If

                ' Project conditions are shown as a flat list keyed by ConditionId.
                If Project.ProjectConditions.Count > 0 Then

                    Dim nProjectCondition As New Telerik.WinControls.UI.RadTreeNode
                    If sys.Setup = "DK" Then
                        nProjectCondition.Text = "Projektforudsætninger"
                    Else
                        nProjectCondition.Text = "Project Conditions"
                    End If
                    If DisplayCheckboxes Then
                        nProjectCondition.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    nProjectCondition.Value = "CalraVan$ProjectConditions"
                    nProjectCondition.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                    nproject.Nodes.Add(nProjectCondition)

                    For Each ProjectCondition As ProjectCondition In Project.ProjectConditions
                        Dim ntemp As New Telerik.WinControls.UI.RadTreeNode
                        ntemp.Text = ProjectCondition.Condition
                        If DisplayCheckboxes Then
                            ntemp.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                        End If
                        ntemp.Tag = ProjectCondition
                        ntemp.Value = ProjectCondition.ConditionId
                        nProjectCondition.Nodes.Add(ntemp)
                    Next
                End If

                ' The group is created when ProjectDocuments has any entries at all. Children are
                ' then made only for active documents, so a project whose documents are all
                ' inactive shows an empty group.
                If Project.ProjectDocuments.Count > 0 Then

                    Dim nProjectDocument As New Telerik.WinControls.UI.RadTreeNode
                    If sys.Setup = "DK" Then
                        nProjectDocument.Text = "Projektdokumenter"
                    Else
                        nProjectDocument.Text = "Project Documents"
                    End If
                    If DisplayCheckboxes Then
                        nProjectDocument.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    nProjectDocument.Value = "CalraVan$ProjectDocuments"
                    nProjectDocument.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                    nproject.Nodes.Add(nProjectDocument)

                    ' The LINQ query keeps only documents with DocumentActive = True; it is
                    ' evaluated when the For Each starts.
                    For Each pProjectDocument As ProjectDocument In (From ProjectDocument In Project.ProjectDocuments Where ProjectDocument.DocumentActive = True)
                        Dim ntemp As New Telerik.WinControls.UI.RadTreeNode
                        ' The label is the document type, a space and the document text.
                        ntemp.Text = pProjectDocument.DocumentType & " " & pProjectDocument.Document
                        If DisplayCheckboxes Then
                            ntemp.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                        End If
                        ntemp.Tag = pProjectDocument
                        ntemp.Value = pProjectDocument.DocumentId
                        ' The file path is appended only when DocumentFile is non-empty and Dir
                        ' finds it. The empty check runs first, so Dir is never called with an
                        ' empty path here.
                        If pProjectDocument.DocumentFile <> "" Then
                            If Dir(pProjectDocument.DocumentFile) <> "" Then
                                ntemp.Text &= " " & pProjectDocument.DocumentFile
                            End If
                        End If
                        nProjectDocument.Nodes.Add(ntemp)
                    Next
                End If

                ' Points are the largest branch. Each point node can carry logs, construction,
                ' intakes, samples, strata, field tests, analysis data, documents and events below
                ' it.
                If Project.Points.Count > 0 Then

                    Dim NPoint As New Telerik.WinControls.UI.RadTreeNode
                    If sys.Setup = "DK" Then
                        NPoint.Text = "Punkter"
                    Else
                        NPoint.Text = "Points"
                    End If
                    If DisplayCheckboxes Then
                        NPoint.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    NPoint.Value = "CalraVan$Points"
                    NPoint.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                    nproject.Nodes.Add(NPoint)

                    ' Only the first project's node and its Points group are expanded, and only
                    ' when that project has points; later projects stay collapsed. The root is
                    ' expanded separately after the loop.
                    If Row = 1 Then
                        nproject.Expand()
                        NPoint.Expand()


                    End If


                    ' Points are visited in Project.Points order, and each one's sub-groups are
                    ' built right after its own node is added.
                    For Each EPoint As PointUtilities.Point In Project.Points
                        ' With ActivePointsOnly, an inactive point gets no node at all, so none of
                        ' its sub-records appear either.
                        If ActivePointsOnly And Not EPoint.Active Then
                            Continue For
                        End If
                        Dim ntemp As New Telerik.WinControls.UI.RadTreeNode

                        ' PointNo "B12", PointType "BOR", an empty PublicNo and JupiterId 4711
                        ' give "B12 BOR (4711)". A non-empty PublicNo takes precedence over
                        ' JupiterId, and a JupiterId of 0 or less adds nothing.
                        T = EPoint.PointNo & " " & EPoint.PointType
                        If EPoint.PublicNo <> "" Then
                            T &= " (" & EPoint.PublicNo & ")"
                        ElseIf EPoint.JupiterId > 0 Then
                            T &= " (" & EPoint.JupiterId.ToString & ")"
                        End If
                        ' The inactive marker is added only while inactive points are being shown,
                        ' giving e.g. "B12 BOR (4711) - Not Active". Under ActivePointsOnly no
                        ' inactive point reaches this line, so the outer test only skips the inner
                        ' check.
                        If Not ActivePointsOnly Then
                            If Not EPoint.Active Then
                                If sys.Setup = "DK" Then
                                    T &= " - Ikke Aktiv"
                                Else
                                    T &= " - Not Active"
                                End If
                            End If
                        End If
                        ntemp.Text = T
                        ' Point nodes are the only nodes offered radio buttons. With
                        ' DisplayCheckboxes False and DisplayRadioButtons True they get
                        ' RadioButton, and with both False no CheckType is set. DisplayCheckboxes
                        ' wins when both are True.
                        If DisplayCheckboxes Then
                            ntemp.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                        ElseIf DisplayRadioButtons Then
                            ntemp.CheckType = CheckType.RadioButton
                        End If
                        ntemp.Tag = EPoint
                        ' Points are keyed by PointId, and the point object in Tag is the source
                        ' of all its sub-groups.
                        ntemp.Value = EPoint.PointId
                        NPoint.Nodes.Add(ntemp)

                        ' PointsOnly stops here, after the point node is added. Every sub-branch
                        ' below is skipped for the point, while the point itself still shows.
                        If PointsOnly = True Then
                            Continue For
                        End If

                        ' Field logs hang under the point node through ntemp, as do all the
                        ' point-level groups that follow.
                        If EPoint.FieldLogs.Count > 0 Then
                            Dim nFieldLog As New Telerik.WinControls.UI.RadTreeNode
                            If sys.Setup = "DK" Then
                                nFieldLog.Text = "Feltlog"
                            Else
                                nFieldLog.Text = "Field Logs"
                            End If
                            If DisplayCheckboxes Then
                                nFieldLog.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                            End If
                            nFieldLog.Value = "CalraVan$FieldLogs"
                            nFieldLog.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                            ntemp.Nodes.Add(nFieldLog)

                            For Each FieldLog As FieldLog In EPoint.FieldLogs
                                Dim ntemp1 As New Telerik.WinControls.UI.RadTreeNode
                                ' The label is Depth1 converted to text implicitly, with no number
                                ' format, unlike the hole and casing depths below.
                                ntemp1.Text = FieldLog.Depth1
                                If DisplayCheckboxes Then
                                    ntemp1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                End If
                                ntemp1.Tag = FieldLog
                                ' Field log records are keyed by RemarkId.
                                ntemp1.Value = FieldLog.RemarkId
                                nFieldLog.Nodes.Add(ntemp1)
                            Next

                        End If

                        ' Hole diameters are listed with their number and depth interval.
                        If EPoint.HoleDiameters.Count > 0 Then
                            Dim nHoleDiameter As New Telerik.WinControls.UI.RadTreeNode
                            If sys.Setup = "DK" Then
                                nHoleDiameter.Text = "Hulinformation"
                            Else
                                nHoleDiameter.Text = "Hole Diameters"

                            End If
                            If DisplayCheckboxes Then
                                nHoleDiameter.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                            End If
                            nHoleDiameter.Value = "CalraVan$HoleDiameters"
                            nHoleDiameter.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                            ntemp.Nodes.Add(nHoleDiameter)

                            For Each HoleDiameter As HoleDiameter In EPoint.HoleDiameters
                                Dim ntemp1 As New Telerik.WinControls.UI.RadTreeNode
                                ' HoleDiameterNo 1 with depths 0 and 2.5 gives "1 0.00 - 2.50";
                                ' both depths are rounded to two decimals.
                                T = HoleDiameter.HoleDiameterNo.ToString
                                T &= " " & Format(HoleDiameter.Depth1, "0.00")
                                T &= " - " & Format(HoleDiameter.Depth2, "0.00")
                                ntemp1.Text = T
                                If DisplayCheckboxes Then
                                    ntemp1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                End If
                                ntemp1.Tag = HoleDiameter
                                ' Hole diameter records are keyed by HoleDiameterId.
                                ntemp1.Value = HoleDiameter.HoleDiameterId
                                nHoleDiameter.Nodes.Add(ntemp1)
                            Next
                        End If

                        ' Casings use the same number-plus-interval label as hole diameters.
                        If EPoint.Casings.Count > 0 Then
                            Dim nCasing As New Telerik.WinControls.UI.RadTreeNode
                            If sys.Setup = "DK" Then
                                nCasing.Text = "Forerør"
                            Else
                                nCasing.Text = "Casing"
                            End If
                            If DisplayCheckboxes Then
                                nCasing.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                            End If
                            nCasing.Value = "CalraVan$Casings"
                            nCasing.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                            ntemp.Nodes.Add(nCasing)

                            For Each Casing As Casing In EPoint.Casings
                                Dim ntemp1 As New Telerik.WinControls.UI.RadTreeNode
                                ' CasingNo 2 with depths 0.5 and 12 gives "2 0.50 - 12.00".
                                T = Casing.CasingNo.ToString
                                T &= " " & Format(Casing.Depth1, "0.00")
                                T &= " - " & Format(Casing.Depth2, "0.00")
                                ntemp1.Text = T
                                If DisplayCheckboxes Then
                                    ntemp1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                End If
                                ntemp1.Tag = Casing
                                ntemp1.Value = Casing.CasingId
                                nCasing.Nodes.Add(ntemp1)
                            Next
                        End If

                        ' Drilling observations are labeled by their Depth, converted implicitly
                        ' with no format, and keyed by TestId.
                        If EPoint.DrillingObservations.Count > 0 Then
                            Dim nDrillingObservation As New Telerik.WinControls.UI.RadTreeNode
                            If sys.Setup = "DK" Then
                                nDrillingObservation.Text = "Boreobservationer"
                            Else
                                nDrillingObservation.Text = "DrillingObservation"
                            End If
                            If DisplayCheckboxes Then
                                nDrillingObservation.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                            End If
                            nDrillingObservation.Value = "CalraVan$DrillingObservations"
                            nDrillingObservation.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                            ntemp.Nodes.Add(nDrillingObservation)

                            For Each DrillingObservation As PointUtilities.DrillingObservation In EPoint.DrillingObservations
                                Dim ntemp1 As New Telerik.WinControls.UI.RadTreeNode
                                ntemp1.Text = DrillingObservation.Depth
                                If DisplayCheckboxes Then
                                    ntemp1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                End If
                                ntemp1.Tag = DrillingObservation
                                ntemp1.Value = DrillingObservation.TestId
                                nDrillingObservation.Nodes.Add(ntemp1)
                            Next
                        End If


                        ' Intakes are the one point group with its own sub-groups: measuring
                        ' points, water levels and pumping tests for each intake.
                        If EPoint.Intakes.Count > 0 Then
                            Dim nintake As New Telerik.WinControls.UI.RadTreeNode
                            If sys.Setup = "DK" Then
                                nintake.Text = "Indtag"
                            Else
                                nintake.Text = "Intakes"
                            End If
                            If DisplayCheckboxes Then
                                nintake.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                            End If
                            nintake.Value = "CalraVan$Intakes"
                            nintake.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                            ntemp.Nodes.Add(nintake)

                            For Each Intake As Intake In EPoint.Intakes
                                Dim nIntake1 As New Telerik.WinControls.UI.RadTreeNode
                                ' Intake labels use the number-plus-interval form, e.g. IntakeNo 1
                                ' with depths 10 and 12 gives "1 10.00 - 12.00".
                                T = Intake.IntakeNo.ToString
                                T &= " " & Format(Intake.Depth1, "0.00")
                                T &= " - " & Format(Intake.Depth2, "0.00")
                                nIntake1.Text = T
                                If DisplayCheckboxes Then
                                    nIntake1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                End If
                                nIntake1.Tag = Intake
                                ' Intakes are keyed by IntakeId, and their sub-groups attach to
                                ' this intake node, not to the point.
                                nIntake1.Value = Intake.IntakeId
                                nintake.Nodes.Add(nIntake1)

                                ' Measuring points are listed whenever the intake has any,
                                ' regardless of IncludeWaterLevels.
                                If Intake.WaterLevelMPs.Count > 0 Then
                                    Dim nWaterLevelMPs As New Telerik.WinControls.UI.RadTreeNode
                                    If sys.Setup = "DK" Then
                                        nWaterLevelMPs.Text = "Målepunkter"
                                    Else
                                        nWaterLevelMPs.Text = "Measuring Points"

                                    End If
                                    If DisplayCheckboxes Then
                                        nWaterLevelMPs.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                    End If
                                    nWaterLevelMPs.Value = "CalraVan$WaterLevelMPs"
                                    nWaterLevelMPs.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                                    nIntake1.Nodes.Add(nWaterLevelMPs)

                                    For Each WaterLevelMP As WaterLevelMP In Intake.WaterLevelMPs
                                        Dim nWaterLevelMP As New Telerik.WinControls.UI.RadTreeNode
                                        ' The label is MPNo, a period and a space, then DateStart
                                        ' as implicitly converted text; MPNo 1 gives "1. "
                                        ' followed by the start date.
                                        nWaterLevelMP.Text = WaterLevelMP.MPNo & ". " & WaterLevelMP.DateStart
                                        If DisplayCheckboxes Then
                                            nWaterLevelMP.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                        End If
                                        nWaterLevelMP.Tag = WaterLevelMP
                                        nWaterLevelMP.Value = WaterLevelMP.MPId
                                        nWaterLevelMPs.Nodes.Add(nWaterLevelMP)
                                    Next
                                End If

                                ' Water levels are listed only when IncludeWaterLevels is True and
                                ' the intake has readings. Measuring points and pumping tests
                                ' ignore that switch.
                                If Intake.WaterLevels.Count > 0 And IncludeWaterLevels = True Then
                                    Dim nWaterLevel As New Telerik.WinControls.UI.RadTreeNode
                                    If sys.Setup = "DK" Then
                                        nWaterLevel.Text = "Pejlinger"
                                    Else
                                        nWaterLevel.Text = "Water Levels"
                                    End If
                                    If DisplayCheckboxes Then
                                        nWaterLevel.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                    End If
                                    nWaterLevel.Value = "CalraVan$WaterLevels"
                                    nWaterLevel.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                                    nIntake1.Nodes.Add(nWaterLevel)

                                    For Each WaterLevel As WaterLevel In Intake.WaterLevels
                                        Dim nWaterLevel1 As New Telerik.WinControls.UI.RadTreeNode
                                        ' The label is the reading time as yyyy.MM.dd, a space and
                                        ' the depth to two decimals; a depth of 3.456 shows as
                                        ' 3.46.
                                        nWaterLevel1.Text = Format(WaterLevel.Time, "yyyy.MM.dd") & " " & Format(WaterLevel.Depth, "0.00")
                                        If DisplayCheckboxes Then
                                            nWaterLevel1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                        End If
                                        nWaterLevel1.Tag = WaterLevel
                                        ' Each reading is keyed by ValueId.
                                        nWaterLevel1.Value = WaterLevel.ValueId
                                        nWaterLevel.Nodes.Add(nWaterLevel1)
                                    Next
                                End If

                                ' Pumping tests are listed by their start date, taken as it stands
                                ' with implicit conversion, and keyed by TestId.
                                If Intake.PumpingTests.Count > 0 Then
                                    Dim nPumpingTest As New Telerik.WinControls.UI.RadTreeNode
                                    If sys.Setup = "DK" Then
                                        nPumpingTest.Text = "Pumpeforsøg"
                                    Else
                                        nPumpingTest.Text = "Pumping Tests"
                                    End If
                                    If DisplayCheckboxes Then
                                        nPumpingTest.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                    End If
                                    nPumpingTest.Value = "CalraVan$PumpingTests"
                                    nPumpingTest.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                                    nIntake1.Nodes.Add(nPumpingTest)

                                    For Each PumpingTest As PumpingTest In Intake.PumpingTests
                                        Dim nPumpingTest1 As New Telerik.WinControls.UI.RadTreeNode
                                        nPumpingTest1.Text = PumpingTest.Startdate
                                        If DisplayCheckboxes Then
                                            nPumpingTest1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                        End If
                                        nPumpingTest1.Tag = PumpingTest
                                        nPumpingTest1.Value = PumpingTest.TestId
                                        nPumpingTest.Nodes.Add(nPumpingTest1)
                                    Next
                                End If


                            Next


                        End If

                        ' Backfill records show their depth interval and, when linked, their
                        ' material.
                        If EPoint.BackFills.Count > 0 Then
                            Dim nBackFill As New Telerik.WinControls.UI.RadTreeNode
                            If sys.Setup = "DK" Then
                                nBackFill.Text = "Tilbagefyld"
                            Else
                                nBackFill.Text = "Backfill"
                            End If
                            If DisplayCheckboxes Then
                                nBackFill.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                            End If
                            nBackFill.Value = "CalraVan$BackFill"
                            nBackFill.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                            ntemp.Nodes.Add(nBackFill)

                            For Each BackFill As BackFill In EPoint.BackFills
                                Dim ntemp1 As New Telerik.WinControls.UI.RadTreeNode
                                ' Depths 0.5 and 1.2 with material "Sand" and JupiterId "S" give
                                ' "0.50 - 1.20 - Sand (S)"; without a material the label stops at
                                ' "0.50 - 1.20".
                                T = Format(BackFill.Depth1, "0.00")
                                T &= " - " & Format(BackFill.Depth2, "0.00")
                                ' The IsNothing check guards the Material and JupiterId reads, so
                                ' a backfill without a BackFillMaterial still gets a node.
                                If Not IsNothing(BackFill.BackFillMaterial) Then
                                    T &= " - " & BackFill.BackFillMaterial.Material
                                    If BackFill.BackFillMaterial.JupiterId <> "" Then
                                        T &= " (" & BackFill.BackFillMaterial.JupiterId & ")"
                                    End If
                                End If
                                ntemp1.Text = T
                                If DisplayCheckboxes Then
                                    ntemp1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                End If
                                ntemp1.Tag = BackFill
                                ' Backfill records are keyed by BackFillId.
                                ntemp1.Value = BackFill.BackFillId
                                nBackFill.Nodes.Add(ntemp1)
                            Next
                        End If

                        ' Soil samples carry the deepest sub-trees in this method: each sample can
                        ' hold up to fourteen kinds of laboratory test groups, several with their
                        ' own value lists.
                        If EPoint.Samples.Count > 0 Then
                            Dim nSample As New Telerik.WinControls.UI.RadTreeNode
                            If sys.Setup = "DK" Then
                                nSample.Text = "Jordprøver"
                            Else
                                nSample.Text = "Samples"
                            End If
                            If DisplayCheckboxes Then
                                nSample.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                            End If
                            nSample.Value = "CalraVan$Samples"
                            nSample.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                            ntemp.Nodes.Add(nSample)

                            For Each Sample As Sample In EPoint.Samples
                                Dim nSample1 As New Telerik.WinControls.UI.RadTreeNode
                                ' SampleNo "3", SampleType "G" and Depth1 1.5 start the label as
                                ' "3 G 1.50".
                                T = Sample.SampleNo & " " & Sample.SampleType & " " & Format(Sample.Depth1, "0.00")
                                ' Depth2 is added only when it is above -999 and differs from
                                ' Depth1. Depths 1.5 and 2 give "3 G 1.50 - 2.00", while a Depth2
                                ' of 1.5 or -999 leaves "3 G 1.50".
                                If Sample.Depth2 > -999 And Sample.Depth2 <> Sample.Depth1 Then
                                    T &= " - " & Format(Sample.Depth2, "0.00")
                                End If
                                If Sample.Description <> "" Then
                                    ' Mid keeps at most the first 40 characters, and " ..." is
                                    ' appended whatever the length, so "Clay" shows as "Clay ...".
                                    T &= " " & Mid(Sample.Description, 1, 40) & " ..."
                                End If
                                nSample1.Text = T
                                If DisplayCheckboxes Then
                                    nSample1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                End If
                                nSample1.Tag = Sample
                                ' Samples are keyed by SampleId, and their test groups attach to
                                ' this sample node.
                                nSample1.Value = Sample.SampleId
                                nSample.Nodes.Add(nSample1)

                                ' Rock classifications are listed under the sample when present.
                                If Sample.RockClassifications.Count > 0 Then
                                    Dim nRock As New Telerik.WinControls.UI.RadTreeNode
                                    If sys.Setup = "DK" Then
                                        nRock.Text = "Klippeklassifikationer"
                                    Else
                                        nRock.Text = "Rock Classifications"

                                    End If
                                    If DisplayCheckboxes Then
                                        nRock.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                    End If
                                    nRock.Value = "CalraVan$RockClassifications"
                                    nRock.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                                    nSample1.Nodes.Add(nRock)
                                    For Each RockClassification As RockClassification In Sample.RockClassifications
                                        Dim nRock1 As New Telerik.WinControls.UI.RadTreeNode
                                        ' Distance 0.25 and RockNo 3 begin the label as "0.25 3 -
                                        ' ", followed by nz(RockType, "").
                                        nRock1.Text = Format(RockClassification.Distance, "0.00") & " " & RockClassification.RockNo.ToString & " - " & nz(RockClassification.RockType, "")
                                        If DisplayCheckboxes Then
                                            nRock1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                        End If
                                        nRock1.Tag = RockClassification
                                        nRock1.Value = RockClassification.RockId
                                        nRock.Nodes.Add(nRock1)


                                    Next

                                End If

                                ' Classification tests form a two-level group: each test can own
                                ' EMM and plasticity value lists.
                                If Sample.ClassificationTests.Count > 0 Then
                                    Dim nClassificationTest As New Telerik.WinControls.UI.RadTreeNode
                                    If sys.Setup = "DK" Then
                                        nClassificationTest.Text = "Klassifikationsforsøg"
                                    Else
                                        nClassificationTest.Text = "Classification Tests"

                                    End If
                                    If DisplayCheckboxes Then
                                        nClassificationTest.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                    End If
                                    nClassificationTest.Value = "CalraVan$ClassificationTests"
                                    nClassificationTest.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                                    nSample1.Nodes.Add(nClassificationTest)
                                    For Each ClassificationTest As ClassificationTest In Sample.ClassificationTests

                                        Dim ClassificationTest1 As New Telerik.WinControls.UI.RadTreeNode
                                        ' The label repeats the sample number with the test
                                        ' distance, e.g. sample "3" at distance 0.4 gives "3 -
                                        ' 0.40", so tests of one sample differ only by distance.
                                        ClassificationTest1.Text = Sample.SampleNo & " - " & Format(ClassificationTest.Distance, "0.00")
                                        If DisplayCheckboxes Then
                                            ClassificationTest1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                        End If
                                        ClassificationTest1.Tag = ClassificationTest
                                        ' Classification tests are keyed by TestId.
                                        ClassificationTest1.Value = ClassificationTest.TestId
                                        nClassificationTest.Nodes.Add(ClassificationTest1)

                                        ' EMM values attach under their classification test node.
                                        If ClassificationTest.EMMTestValues.Count > 0 Then
                                            Dim nEMMTestValue As New Telerik.WinControls.UI.RadTreeNode
                                            If sys.Setup = "DK" Then
                                                nEMMTestValue.Text = "emin-emax - Forsøgsværdier"
                                            Else
                                                nEMMTestValue.Text = "EMM Test Values"

                                            End If
                                            If DisplayCheckboxes Then
                                                nEMMTestValue.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                            End If
                                            nEMMTestValue.Value = "CalraVan$EMMTestValues"
                                            nEMMTestValue.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                                            ClassificationTest1.Nodes.Add(nEMMTestValue)

                                            For Each EMMTestValue As EMMTestValue In ClassificationTest.EMMTestValues
                                                Dim nEMMTestValue1 As New Telerik.WinControls.UI.RadTreeNode
                                                ' EMM values are labeled by ValueNo and keyed by
                                                ' ValueId.
                                                nEMMTestValue1.Text = EMMTestValue.ValueNo
                                                If DisplayCheckboxes Then
                                                    nEMMTestValue1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                                End If
                                                nEMMTestValue1.Tag = EMMTestValue
                                                nEMMTestValue1.Value = EMMTestValue.ValueId
                                                nEMMTestValue.Nodes.Add(nEMMTestValue1)
                                            Next
                                        End If

                                        ' Plasticity values attach under the classification test,
                                        ' beside any EMM group.
                                        If ClassificationTest.PlasticityTestValues.Count > 0 Then
                                            Dim nPlasticityTestValue As New Telerik.WinControls.UI.RadTreeNode
                                            If sys.Setup = "DK" Then
                                                nPlasticityTestValue.Text = "Plasticitet - Forsøgsværdier"
                                            Else
                                                nPlasticityTestValue.Text = "Plasticity Test Values"

                                            End If
                                            If DisplayCheckboxes Then
                                                nPlasticityTestValue.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                            End If
                                            ' The plasticity group Value is singular,
                                            ' "CalraVan$PlasticityTestValue", so matching code
                                            ' must use that exact string.
                                            nPlasticityTestValue.Value = "CalraVan$PlasticityTestValue"
                                            nPlasticityTestValue.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                                            ClassificationTest1.Nodes.Add(nPlasticityTestValue)

                                            For Each PlasticityTestValue As PlasticityTestValue In ClassificationTest.PlasticityTestValues
                                                Dim nPlasticityTestValue1 As New Telerik.WinControls.UI.RadTreeNode
                                                nPlasticityTestValue1.Text = PlasticityTestValue.ValueNo
                                                If DisplayCheckboxes Then
                                                    nPlasticityTestValue1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                                End If
                                                nPlasticityTestValue1.Tag = PlasticityTestValue
                                                nPlasticityTestValue1.Value = PlasticityTestValue.ValueId
                                                nPlasticityTestValue.Nodes.Add(nPlasticityTestValue1)
                                            Next
                                        End If
                                    Next

                                End If


                                ' Point load tests are labeled by Distance, converted implicitly
                                ' with no format, and keyed by TestId.
                                If Sample.PointLoadTests.Count > 0 Then
                                    Dim nPointLoadTest As New Telerik.WinControls.UI.RadTreeNode
                                    If sys.Setup = "DK" Then
                                        nPointLoadTest.Text = "PointLoad Forsøg"
                                    Else
                                        nPointLoadTest.Text = "PointLoad Tests"

                                    End If
                                    If DisplayCheckboxes Then
                                        nPointLoadTest.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                    End If
                                    nPointLoadTest.Value = "CalraVan$PointLoadTests"
                                    nPointLoadTest.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                                    nSample1.Nodes.Add(nPointLoadTest)

                                    For Each PointLoadTest As PointLoadTest In Sample.PointLoadTests
                                        Dim nPointLoadTest1 As New Telerik.WinControls.UI.RadTreeNode
                                        nPointLoadTest1.Text = PointLoadTest.Distance
                                        If DisplayCheckboxes Then
                                            nPointLoadTest1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                        End If
                                        nPointLoadTest1.Tag = PointLoadTest
                                        nPointLoadTest1.Value = PointLoadTest.TestId
                                        nPointLoadTest.Nodes.Add(nPointLoadTest1)
                                    Next
                                End If

                                ' DSS tests have two levels: the test, and its DSSTestValues when
                                ' present.
                                If Sample.DSSTests.Count > 0 Then
                                    Dim nDSSTest As New Telerik.WinControls.UI.RadTreeNode
                                    If sys.Setup = "DK" Then
                                        nDSSTest.Text = "DSS Forsøg"
                                    Else
                                        nDSSTest.Text = "DSS Tests"

                                    End If
                                    If DisplayCheckboxes Then
                                        nDSSTest.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                    End If
                                    nDSSTest.Value = "CalraVan$DSSTests"
                                    nDSSTest.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                                    nSample1.Nodes.Add(nDSSTest)

                                    For Each DSSTest As DSSTest In Sample.DSSTests
                                        Dim nDSSTest1 As New Telerik.WinControls.UI.RadTreeNode
                                        ' The DSS label is the raw Distance with no number format.
                                        nDSSTest1.Text = DSSTest.Distance
                                        If DisplayCheckboxes Then
                                            nDSSTest1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                        End If
                                        nDSSTest1.Tag = DSSTest
                                        nDSSTest1.Value = DSSTest.TestId
                                        nDSSTest.Nodes.Add(nDSSTest1)

                                        ' DSS values attach under their own test node.
                                        If DSSTest.DSSTestValues.Count > 0 Then
                                            Dim nDSSTestValue As New Telerik.WinControls.UI.RadTreeNode
                                            If sys.Setup = "DK" Then
                                                nDSSTestValue.Text = "DSS Forsøgsværdier"
                                            Else
                                                nDSSTestValue.Text = "DSS Test Values"

                                            End If
                                            If DisplayCheckboxes Then
                                                nDSSTestValue.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                            End If
                                            nDSSTestValue.Value = "CalraVan$DSSTestValues"
                                            nDSSTestValue.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                                            nDSSTest1.Nodes.Add(nDSSTestValue)

                                            For Each DSSTestValue As DSSTestValue In DSSTest.DSSTestValues
                                                Dim nDSSTestValue1 As New Telerik.WinControls.UI.RadTreeNode
                                                ' DSS values are labeled by TTime.ToString and keyed
                                                ' by ValueId.
                                                nDSSTestValue1.Text = DSSTestValue.TTime.ToString
                                                If DisplayCheckboxes Then
                                                    nDSSTestValue1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                                End If
                                                nDSSTestValue1.Tag = DSSTestValue
                                                nDSSTestValue1.Value = DSSTestValue.ValueId
                                                nDSSTestValue.Nodes.Add(nDSSTestValue1)
                                            Next
                                        End If

                                    Next

                                End If

                                ' The UCT group label is "UCT Data" in both setups, since no
                                ' language test is made here.
                                If Sample.UCTData.Count > 0 Then
                                    Dim nUCTData As New Telerik.WinControls.UI.RadTreeNode
                                    nUCTData.Text = "UCT Data"
                                    If DisplayCheckboxes Then
                                        nUCTData.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                    End If
                                    nUCTData.Value = "CalraVan$UCTData"
                                    nUCTData.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                                    nSample1.Nodes.Add(nUCTData)

                                    For Each UCTData As UCTData In Sample.UCTData
                                        Dim nUCTData1 As New Telerik.WinControls.UI.RadTreeNode
                                        nUCTData1.Text = UCTData.Distance
                                        If DisplayCheckboxes Then
                                            nUCTData1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                        End If
                                        nUCTData1.Tag = UCTData
                                        nUCTData1.Value = UCTData.TestId
                                        nUCTData.Nodes.Add(nUCTData1)

                                        ' UCT values attach under the UCT record they belong to.
                                        If UCTData.UCTValues.Count > 0 Then
                                            Dim nUCTValue As New Telerik.WinControls.UI.RadTreeNode
                                            If sys.Setup = "DK" Then
                                                nUCTValue.Text = "UCT Forsøgsværdier"
                                            Else
                                                nUCTValue.Text = "UCT Values"
                                            End If
                                            If DisplayCheckboxes Then
                                                nUCTValue.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                            End If
                                            nUCTValue.Value = "CalraVan$UCTValues"
                                            nUCTValue.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                                            nUCTData1.Nodes.Add(nUCTValue)

                                            For Each UCTValue As UCTValue In UCTData.UCTValues
                                                Dim nUCTValue1 As New Telerik.WinControls.UI.RadTreeNode
                                                ' UCT values are labeled by Sequence and keyed by
                                                ' ValueId.
                                                nUCTValue1.Text = UCTValue.Sequence
                                                If DisplayCheckboxes Then
                                                    nUCTValue1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                                End If
                                                nUCTValue1.Tag = UCTValue
                                                nUCTValue1.Value = UCTValue.ValueId
                                                nUCTValue.Nodes.Add(nUCTValue1)
                                            Next
                                        End If

                                    Next

                                End If


                                ' Shear box tests have two levels: tests labeled by Distance, and
                                ' their ShearBoxTestValues.
                                If Sample.ShearBoxTests.Count > 0 Then
                                    Dim nShearBoxTest As New Telerik.WinControls.UI.RadTreeNode
                                    If sys.Setup = "DK" Then
                                        nShearBoxTest.Text = "ShearBox Forsøg"
                                    Else
                                        nShearBoxTest.Text = "ShearBox Tests"

                                    End If
                                    If DisplayCheckboxes Then
                                        nShearBoxTest.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                    End If
                                    nShearBoxTest.Value = "CalraVan$ShearBoxTests"
                                    nShearBoxTest.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                                    nSample1.Nodes.Add(nShearBoxTest)

                                    For Each ShearBoxTest As ShearBoxTest In Sample.ShearBoxTests
                                        Dim nShearBoxTest1 As New Telerik.WinControls.UI.RadTreeNode
                                        nShearBoxTest1.Text = ShearBoxTest.Distance
                                        If DisplayCheckboxes Then
                                            nShearBoxTest1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                        End If
                                        nShearBoxTest1.Tag = ShearBoxTest
                                        nShearBoxTest1.Value = ShearBoxTest.TestId
                                        nShearBoxTest.Nodes.Add(nShearBoxTest1)

                                        ' Shear box values attach under their test node.
                                        If ShearBoxTest.ShearBoxTestValues.Count > 0 Then
                                            Dim nShearBoxTestValue As New Telerik.WinControls.UI.RadTreeNode
                                            If sys.Setup = "DK" Then
                                                nShearBoxTestValue.Text = "ShearBox Forsøgsværdier"
                                            Else
                                                nShearBoxTestValue.Text = "ShearBox Test Values"
                                            End If
                                            If DisplayCheckboxes Then
                                                nShearBoxTestValue.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                            End If
                                            nShearBoxTestValue.Value = "CalraVan$ShearBoxTestValues"
                                            nShearBoxTestValue.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                                            nShearBoxTest1.Nodes.Add(nShearBoxTestValue)

                                            For Each ShearBoxTestValue As ShearBoxTestValue In ShearBoxTest.ShearBoxTestValues
                                                Dim nShearBoxTestValue1 As New Telerik.WinControls.UI.RadTreeNode
                                                ' Shear box values are labeled by ValueNo and keyed
                                                ' by ValueId.
                                                nShearBoxTestValue1.Text = ShearBoxTestValue.ValueNo
                                                If DisplayCheckboxes Then
                                                    nShearBoxTestValue1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                                End If
                                                nShearBoxTestValue1.Tag = ShearBoxTestValue
                                                nShearBoxTestValue1.Value = ShearBoxTestValue.ValueId
                                                nShearBoxTestValue.Nodes.Add(nShearBoxTestValue1)
                                            Next
                                        End If

                                    Next

                                End If

                                ' Brazilian tests form a single level, labeled by Distance and
                                ' keyed by TestId.
                                If Sample.BrazilianTests.Count > 0 Then
                                    Dim nBrazilianTest As New Telerik.WinControls.UI.RadTreeNode
                                    If sys.Setup = "DK" Then
                                        nBrazilianTest.Text = "Brazilian Forsøg"
                                    Else
                                        nBrazilianTest.Text = "Brazilian Tests"

                                    End If
                                    If DisplayCheckboxes Then
                                        nBrazilianTest.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                    End If
                                    nBrazilianTest.Value = "CalraVan$BrazilianTests"
                                    nBrazilianTest.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                                    nSample1.Nodes.Add(nBrazilianTest)

                                    For Each BrazilianTest As BrazilianTest In Sample.BrazilianTests
                                        Dim nBrazilianTest1 As New Telerik.WinControls.UI.RadTreeNode
                                        nBrazilianTest1.Text = BrazilianTest.Distance
                                        If DisplayCheckboxes Then
                                            nBrazilianTest1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                        End If
                                        nBrazilianTest1.Tag = BrazilianTest
                                        nBrazilianTest1.Value = BrazilianTest.TestId
                                        nBrazilianTest.Nodes.Add(nBrazilianTest1)
                                    Next
                                End If

                                ' Swell tests form a single level, labeled by Distance and keyed
                                ' by TestId.
                                If Sample.SwellTests.Count > 0 Then
                                    Dim nSwellTest As New Telerik.WinControls.UI.RadTreeNode
                                    If sys.Setup = "DK" Then
                                        nSwellTest.Text = "Swell Forsøg"
                                    Else
                                        nSwellTest.Text = "Swell Tests"

                                    End If
                                    If DisplayCheckboxes Then
                                        nSwellTest.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                    End If
                                    nSwellTest.Value = "CalraVan$SwellTests"
                                    nSwellTest.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                                    nSample1.Nodes.Add(nSwellTest)

                                    For Each SwellTest As SwellTest In Sample.SwellTests
                                        Dim nSwellTest1 As New Telerik.WinControls.UI.RadTreeNode
                                        nSwellTest1.Text = SwellTest.Distance
                                        If DisplayCheckboxes Then
                                            nSwellTest1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                        End If
                                        nSwellTest1.Tag = SwellTest
                                        nSwellTest1.Value = SwellTest.TestId
                                        nSwellTest.Nodes.Add(nSwellTest1)
                                    Next
                                End If

                                ' Triaxial tests go three levels deep: test, then stages, then
                                ' curve values for each stage.
                                If Sample.TriaxialTests.Count > 0 Then
                                    Dim nTriaxialTest As New Telerik.WinControls.UI.RadTreeNode
                                    If sys.Setup = "DK" Then
                                        nTriaxialTest.Text = "Triaxial Forsøg"
                                    Else
                                        nTriaxialTest.Text = "Triaxial Tests"

                                    End If
                                    If DisplayCheckboxes Then
                                        nTriaxialTest.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                    End If
                                    nTriaxialTest.Value = "CalraVan$TriaxialTests"
                                    nTriaxialTest.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                                    nSample1.Nodes.Add(nTriaxialTest)

                                    For Each TriaxialTest As TriaxialTest In Sample.TriaxialTests
                                        Dim nTriaxialTest1 As New Telerik.WinControls.UI.RadTreeNode
                                        nTriaxialTest1.Text = TriaxialTest.Distance
                                        If DisplayCheckboxes Then
                                            nTriaxialTest1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                        End If
                                        nTriaxialTest1.Tag = TriaxialTest
                                        nTriaxialTest1.Value = TriaxialTest.TestId
                                        nTriaxialTest.Nodes.Add(nTriaxialTest1)

                                        ' Stages attach under their triaxial test node.
                                        If TriaxialTest.TriaxialTestStages.Count > 0 Then
                                            Dim nTriaxialTestStage As New Telerik.WinControls.UI.RadTreeNode
                                            If sys.Setup = "DK" Then
                                                nTriaxialTestStage.Text = "Triaxialforsøg - Stages"
                                            Else
                                                nTriaxialTestStage.Text = "Triaxial Tests - Stages"
                                            End If
                                            If DisplayCheckboxes Then
                                                nTriaxialTestStage.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                            End If
                                            nTriaxialTestStage.Value = "CalraVan$TriaxialTestStages"
                                            nTriaxialTestStage.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                                            nTriaxialTest1.Nodes.Add(nTriaxialTestStage)

                                            For Each TriaxialTestStage As TriaxialTestStage In TriaxialTest.TriaxialTestStages
                                                Dim nTriaxialTestStage1 As New Telerik.WinControls.UI.RadTreeNode
                                                ' Stages are labeled by their stage text and keyed
                                                ' by StageId.
                                                nTriaxialTestStage1.Text = TriaxialTestStage.stage
                                                If DisplayCheckboxes Then
                                                    nTriaxialTestStage1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                                End If
                                                nTriaxialTestStage1.Tag = TriaxialTestStage
                                                nTriaxialTestStage1.Value = TriaxialTestStage.StageId
                                                nTriaxialTestStage.Nodes.Add(nTriaxialTestStage1)

                                                ' Curve values attach under the stage node, not the
                                                ' test, so each stage owns its own curve.
                                                If TriaxialTestStage.TriaxialTestCurveValues.Count > 0 Then
                                                    Dim nTriaxialTestCurves As New Telerik.WinControls.UI.RadTreeNode
                                                    If sys.Setup = "DK" Then
                                                        nTriaxialTestCurves.Text = "Triaxialforsøg - Kurveværdier"
                                                    Else
                                                        nTriaxialTestCurves.Text = "Triaxial Tests - Curve values"
                                                    End If
                                                    If DisplayCheckboxes Then
                                                        nTriaxialTestCurves.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                                    End If
                                                    nTriaxialTestCurves.Value = "CalraVan$TriaxialTestCurves"
                                                    nTriaxialTestCurves.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                                                    nTriaxialTestStage1.Nodes.Add(nTriaxialTestCurves)

                                                    For Each TriaxialTestCurveValue As TriaxialTestCurveValue In TriaxialTestStage.TriaxialTestCurveValues
                                                        Dim nTriaxialTestCurves1 As New Telerik.WinControls.UI.RadTreeNode
                                                        ' Curve values are labeled by SCNo and keyed by
                                                        ' ValueId.
                                                        nTriaxialTestCurves1.Text = TriaxialTestCurveValue.SCNo
                                                        If DisplayCheckboxes Then
                                                            nTriaxialTestCurves1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                                        End If
                                                        nTriaxialTestCurves1.Tag = TriaxialTestCurveValue
                                                        nTriaxialTestCurves1.Value = TriaxialTestCurveValue.ValueId
                                                        nTriaxialTestCurves.Nodes.Add(nTriaxialTestCurves1)
                                                    Next
                                                End If
                                            Next


                                        End If
                                    Next

                                End If

                                ' Consolidation tests have two levels: the test and its curve
                                ' values.
                                If Sample.ConsolidationTests.Count > 0 Then
                                    Dim nConsolidationTest As New Telerik.WinControls.UI.RadTreeNode
                                    If sys.Setup = "DK" Then
                                        nConsolidationTest.Text = "Konsolideringsforsøg"
                                    Else
                                        nConsolidationTest.Text = "Consolidation Tests"

                                    End If
                                    If DisplayCheckboxes Then
                                        nConsolidationTest.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                    End If
                                    nConsolidationTest.Value = "CalraVan$ConsolidationTests"
                                    nConsolidationTest.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                                    nSample1.Nodes.Add(nConsolidationTest)

                                    For Each ConsolidationTest As ConsolidationTest In Sample.ConsolidationTests
                                        Dim nConsolidationTest1 As New Telerik.WinControls.UI.RadTreeNode
                                        nConsolidationTest1.Text = ConsolidationTest.Distance
                                        If DisplayCheckboxes Then
                                            nConsolidationTest1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                        End If
                                        nConsolidationTest1.Tag = ConsolidationTest
                                        nConsolidationTest1.Value = ConsolidationTest.TestId
                                        nConsolidationTest.Nodes.Add(nConsolidationTest1)

                                        ' Curve values attach under their consolidation test node.
                                        If ConsolidationTest.ConsolidationTestCurveValues.Count > 0 Then
                                            Dim nConsolidationTestCurve As New Telerik.WinControls.UI.RadTreeNode
                                            If sys.Setup = "DK" Then
                                                nConsolidationTestCurve.Text = "Konsolideringsforsøg - Kurveværdier"
                                            Else
                                                nConsolidationTestCurve.Text = "Consolidation Tests - Curve Values"

                                            End If
                                            If DisplayCheckboxes Then
                                                nConsolidationTestCurve.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                            End If
                                            nConsolidationTestCurve.Value = "CalraVan$ConsolidationTestCurves"
                                            nConsolidationTestCurve.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                                            nConsolidationTest1.Nodes.Add(nConsolidationTestCurve)

                                            For Each ConsolidationTestCurve As ConsolidationTestCurveValue In ConsolidationTest.ConsolidationTestCurveValues
                                                Dim nConsolidationTestCurve1 As New Telerik.WinControls.UI.RadTreeNode
                                                ' Consolidation curve values are labeled by StepNo
                                                ' and keyed by ValueId.
                                                nConsolidationTestCurve1.Text = ConsolidationTestCurve.StepNo
                                                If DisplayCheckboxes Then
                                                    nConsolidationTestCurve1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                                End If
                                                nConsolidationTestCurve1.Tag = ConsolidationTestCurve
                                                nConsolidationTestCurve1.Value = ConsolidationTestCurve.ValueId
                                                nConsolidationTestCurve.Nodes.Add(nConsolidationTestCurve1)

                                            Next

                                        End If


                                    Next

                                End If

                                ' Fissures are labeled by Distance and keyed by ValueId rather
                                ' than a TestId.
                                If Sample.Fissures.Count > 0 Then
                                    Dim nFissure As New Telerik.WinControls.UI.RadTreeNode
                                    If sys.Setup = "DK" Then
                                        nFissure.Text = "Sprækker"
                                    Else
                                        nFissure.Text = "Fissures"

                                    End If
                                    If DisplayCheckboxes Then
                                        nFissure.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                    End If
                                    nFissure.Value = "CalraVan$Fissures"
                                    nFissure.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                                    nSample1.Nodes.Add(nFissure)

                                    For Each Fissure As Fissure In Sample.Fissures
                                        Dim nFissure1 As New Telerik.WinControls.UI.RadTreeNode
                                        nFissure1.Text = Fissure.Distance
                                        If DisplayCheckboxes Then
                                            nFissure1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                        End If
                                        nFissure1.Tag = Fissure
                                        nFissure1.Value = Fissure.ValueId
                                        nFissure.Nodes.Add(nFissure1)

                                    Next
                                End If

                                ' Indurations are labeled by Distance and keyed by ValueId, the
                                ' same pattern as fissures.
                                If Sample.Indurations.Count > 0 Then
                                    Dim nInduration As New Telerik.WinControls.UI.RadTreeNode
                                    If sys.Setup = "DK" Then
                                        nInduration.Text = "Hårdheder"
                                    Else
                                        nInduration.Text = "Indurations"

                                    End If
                                    If DisplayCheckboxes Then
                                        nInduration.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                    End If
                                    nInduration.Value = "CalraVan$Indurations"
                                    nInduration.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                                    nSample1.Nodes.Add(nInduration)

                                    For Each Induration As Induration In Sample.Indurations
                                        Dim nInduration1 As New Telerik.WinControls.UI.RadTreeNode
                                        nInduration1.Text = Induration.Distance
                                        If DisplayCheckboxes Then
                                            nInduration1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                        End If
                                        nInduration1.Tag = Induration
                                        nInduration1.Value = Induration.ValueId
                                        nInduration.Nodes.Add(nInduration1)

                                    Next
                                End If

                                ' Grain sizes go three levels deep: grain size record, its tests,
                                ' and each test's values.
                                If Sample.GrainSizes.Count > 0 Then
                                    Dim nGrainSize As New Telerik.WinControls.UI.RadTreeNode
                                    If sys.Setup = "DK" Then
                                        nGrainSize.Text = "Kornkurver"
                                    Else
                                        nGrainSize.Text = "Grain Sizes"
                                    End If
                                    If DisplayCheckboxes Then
                                        nGrainSize.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                    End If
                                    nGrainSize.Value = "CalraVan$GrainSizes"
                                    nGrainSize.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                                    nSample1.Nodes.Add(nGrainSize)

                                    For Each GrainSize As GrainSize In Sample.GrainSizes
                                        Dim nGrainSize1 As New Telerik.WinControls.UI.RadTreeNode
                                        ' The label repeats the sample number with the distance,
                                        ' e.g. sample "3" at 0.4 gives "3 - 0.40".
                                        nGrainSize1.Text = Sample.SampleNo & " - " & Format(GrainSize.Distance, "0.00")
                                        If DisplayCheckboxes Then
                                            nGrainSize1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                        End If
                                        nGrainSize1.Tag = GrainSize
                                        ' Grain size records are keyed by GrainSizeId.
                                        nGrainSize1.Value = GrainSize.GrainSizeId
                                        nGrainSize.Nodes.Add(nGrainSize1)

                                        If GrainSize.GrainSizeTests.Count > 0 Then
                                            Dim nGrainSizeTest As New Telerik.WinControls.UI.RadTreeNode
                                            If sys.Setup = "DK" Then
                                                nGrainSizeTest.Text = "Kornkurveforsøg"
                                            Else
                                                nGrainSizeTest.Text = "Grain Size Tests"
                                            End If
                                            If DisplayCheckboxes Then
                                                nGrainSizeTest.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                            End If
                                            nGrainSizeTest.Value = "CalraVan$GrainSizeTests"
                                            nGrainSizeTest.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                                            nGrainSize1.Nodes.Add(nGrainSizeTest)

                                            For Each GrainSizeTest As GrainSizeTest In GrainSize.GrainSizeTests
                                                Dim nGrainSizeTest1 As New Telerik.WinControls.UI.RadTreeNode
                                                ' Grain size tests are labeled by TestNo and keyed
                                                ' by TestId.
                                                nGrainSizeTest1.Text = GrainSizeTest.TestNo
                                                If DisplayCheckboxes Then
                                                    nGrainSizeTest1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                                End If
                                                nGrainSizeTest1.Tag = GrainSizeTest
                                                nGrainSizeTest1.Value = GrainSizeTest.TestId
                                                nGrainSizeTest.Nodes.Add(nGrainSizeTest1)

                                                ' A group node for the values is created only when
                                                ' the test has GrainSizeValues.
                                                If GrainSizeTest.GrainSizeValues.Count > 0 Then

                                                    Dim nGrainSizeValue As New Telerik.WinControls.UI.RadTreeNode
                                                    If sys.Setup = "DK" Then
                                                        nGrainSizeValue.Text = "Kornkurvefraktioner"
                                                    Else
                                                        nGrainSizeValue.Text = "Grain Size Values"
                                                    End If
                                                    If DisplayCheckboxes Then
                                                        nGrainSizeValue.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                                    End If
                                                    nGrainSizeValue.Value = "CalraVan$GrainSizeValues"
                                                    nGrainSizeValue.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                                                    nGrainSizeTest1.Nodes.Add(nGrainSizeValue)

                                                    For Each GrainSizevalue As GrainSizeValue In GrainSizeTest.GrainSizeValues
                                                        Dim nGrainSizevalue1 As New Telerik.WinControls.UI.RadTreeNode
                                                        ' The "0.0###" format always keeps one decimal and
                                                        ' up to four, so 2 shows "2.0", 0.5 shows "0.5" and
                                                        ' 0.063 shows "0.063".
                                                        nGrainSizevalue1.Text = Format(GrainSizevalue.Diameter, "0.0###")
                                                        If DisplayCheckboxes Then
                                                            nGrainSizevalue1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                                        End If
                                                        nGrainSizevalue1.Tag = GrainSizevalue
                                                        nGrainSizevalue1.Value = GrainSizevalue.ValueId
                                                        nGrainSizeTest1.Nodes.Add(nGrainSizevalue1)
                                                    Next
                                                End If

                                            Next
                                        End If
                                    Next
                                End If

                                ' Proctor tests have two levels: the test and its
                                ' ProctorTestValues.
                                If Sample.ProctorTests.Count > 0 Then
                                    Dim nProctorTest As New Telerik.WinControls.UI.RadTreeNode
                                    If sys.Setup = "DK" Then
                                        nProctorTest.Text = "Proctorforsøg"
                                    Else
                                        nProctorTest.Text = "Proctor Tests"

                                    End If
                                    If DisplayCheckboxes Then
                                        nProctorTest.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                    End If
                                    nProctorTest.Value = "CalraVan$ProctorTests"
                                    nProctorTest.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                                    nSample1.Nodes.Add(nProctorTest)

                                    For Each ProctorTest As ProctorTest In Sample.ProctorTests
                                        Dim nProctorTest1 As New Telerik.WinControls.UI.RadTreeNode
                                        ' Each proctor test is labeled with the sample number
                                        ' alone, so several tests on one sample look identical.
                                        ' Only Tag and the TestId in Value tell them apart.
                                        nProctorTest1.Text = Sample.SampleNo
                                        If DisplayCheckboxes Then
                                            nProctorTest1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                        End If
                                        nProctorTest1.Tag = ProctorTest
                                        nProctorTest1.Value = ProctorTest.TestId
                                        nProctorTest.Nodes.Add(nProctorTest1)

                                        If ProctorTest.ProctorTestValues.Count > 0 Then

                                            Dim nProctorTestValue As New Telerik.WinControls.UI.RadTreeNode
                                            ' The proctor value group label is English in both
                                            ' setups.
                                            nProctorTestValue.Text = "Proctor Test Values"
                                            If DisplayCheckboxes Then
                                                nProctorTestValue.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                            End If
                                            nProctorTestValue.Value = "CalraVan$ProctorTestValues"
                                            nProctorTestValue.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                                            nProctorTest1.Nodes.Add(nProctorTestValue)

                                            For Each ProctorTestValue As ProctorTestValue In ProctorTest.ProctorTestValues
                                                Dim nProctorTestValue1 As New Telerik.WinControls.UI.RadTreeNode
                                                ' Proctor values are labeled by ValueNo.
                                                nProctorTestValue1.Text = ProctorTestValue.ValueNo
                                                If DisplayCheckboxes Then
                                                    nProctorTestValue1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                                End If
                                                nProctorTestValue1.Tag = ProctorTestValue
                                                nProctorTestValue1.Value = ProctorTestValue.ValueId
                                                nProctorTest1.Nodes.Add(nProctorTestValue1)
                                            Next
                                        End If
                                    Next
                                End If
                            Next
                        End If

                        'Profil
                        If EPoint.Strata.Count > 0 Then
                            ' The Strata group label is "Strata" in both setups.
                            Dim nStrata As New Telerik.WinControls.UI.RadTreeNode
                            nStrata.Text = "Strata"
                            If DisplayCheckboxes Then
                                nStrata.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                            End If
                            nStrata.Value = "CalraVan$Strata"
                            nStrata.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                            ntemp.Nodes.Add(nStrata)

                            For Each Stratum As Stratum In EPoint.Strata
                                Dim nStratum As New Telerik.WinControls.UI.RadTreeNode
                                ' Strata labels are the interpretation and depths separated by
                                ' spaces, with no dash: "ML", 0 and 1.2 give "ML 0.00 1.20". A
                                ' Depth2 of -999 or less is left out.
                                T = Stratum.Interpretation & " " & Format(Stratum.Depth1, "0.00")
                                If Stratum.Depth2 > -999 Then
                                    T &= " " & Format(Stratum.Depth2, "0.00")
                                End If
                                If Stratum.Description <> "" Then
                                    ' The description is cut to 40 characters with " ..." always
                                    ' appended, as for samples, but joined here with " - ".
                                    T &= " - " & Mid(Stratum.Description, 1, 40) & " ..."
                                End If
                                nStratum.Text = T
                                If DisplayCheckboxes Then
                                    nStratum.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                End If
                                nStratum.Tag = Stratum
                                ' Strata are keyed by StratumId.
                                nStratum.Value = Stratum.StratumId
                                nStrata.Nodes.Add(nStratum)
                            Next


                        End If

                        ' CPT pushes are listed with the number of readings each carries.
                        If EPoint.CPTPushes.Count > 0 Then
                            Dim nPush As New Telerik.WinControls.UI.RadTreeNode
                            If sys.Setup = "DK" Then
                                nPush.Text = "CPT Forsøg"
                            Else
                                nPush.Text = "CPT Tests"

                            End If
                            If DisplayCheckboxes Then
                                nPush.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                            End If
                            nPush.Value = "CalraVan$CPTPushes"
                            nPush.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                            ntemp.Nodes.Add(nPush)

                            For Each CPTPush As CPTPush In EPoint.CPTPushes
                                Dim nPushTest As New Telerik.WinControls.UI.RadTreeNode
                                ' TestNo 1 with 250 CPTData entries gives "1: 250 Values"; the
                                ' individual readings get no nodes of their own.
                                nPushTest.Text = CPTPush.TestNo & ": " & CPTPush.CPTData.Count & " Values"
                                If DisplayCheckboxes Then
                                    nPushTest.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                End If
                                nPushTest.Tag = CPTPush
                                nPushTest.Value = CPTPush.TestId
                                nPush.Nodes.Add(nPushTest)
                            Next
                        End If

                        ' Both branches set "G. Logs", so the label is the same in both setups.
                        If EPoint.GLogs.Count > 0 Then
                            Dim nGLog As New Telerik.WinControls.UI.RadTreeNode
                            If sys.Setup = "DK" Then
                                nGLog.Text = "G. Logs"
                            Else
                                nGLog.Text = "G. Logs"

                            End If
                            If DisplayCheckboxes Then
                                nGLog.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                            End If
                            nGLog.Value = "CalraVan$GLogs"
                            nGLog.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                            ntemp.Nodes.Add(nGLog)

                            For Each GLog As GLog In EPoint.GLogs
                                Dim nGLogTest As New Telerik.WinControls.UI.RadTreeNode
                                ' LogGroup "A", Log "Gamma" and 120 GLogValues give "A - Gamma:
                                ' 120 Values"; as with CPT, the values get no nodes.
                                nGLogTest.Text = GLog.LogGroup & " - " & GLog.Log & ": " & GLog.GLogValues.Count & " Values"
                                If DisplayCheckboxes Then
                                    nGLogTest.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                End If
                                nGLogTest.Tag = GLog
                                nGLogTest.Value = GLog.LogId
                                nGLog.Nodes.Add(nGLogTest)
                            Next
                        End If

                        ' In-situ vane tests are labeled by vane and depth, and keyed by TestId.
                        If EPoint.InsituVaneTests.Count > 0 Then
                            Dim nInsituVaneTest As New Telerik.WinControls.UI.RadTreeNode
                            If sys.Setup = "DK" Then
                                nInsituVaneTest.Text = "Vingeforsøg"
                            Else
                                nInsituVaneTest.Text = "Insitu Vane Tests"

                            End If
                            If DisplayCheckboxes Then
                                nInsituVaneTest.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                            End If
                            nInsituVaneTest.Value = "CalraVan$InsituVaneTests"
                            nInsituVaneTest.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                            ntemp.Nodes.Add(nInsituVaneTest)

                            For Each InsituVaneTest As InsituVaneTest In EPoint.InsituVaneTests
                                Dim nInsituVaneTest1 As New Telerik.WinControls.UI.RadTreeNode
                                ' The vane text is followed by the depth to two decimals, e.g. "V1
                                ' 2.50".
                                nInsituVaneTest1.Text = InsituVaneTest.Vane & " " & Format(InsituVaneTest.Depth, "0.00")
                                If DisplayCheckboxes Then
                                    nInsituVaneTest1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                End If
                                nInsituVaneTest1.Tag = InsituVaneTest
                                nInsituVaneTest1.Value = InsituVaneTest.TestId
                                nInsituVaneTest.Nodes.Add(nInsituVaneTest1)
                            Next
                        End If

                        ' SPT data uses the same label in both setups. The group's Value is
                        ' "CalraVan$SPTData", although the list read is SPTTests.
                        If EPoint.SPTTests.Count > 0 Then
                            Dim nSPTTest As New Telerik.WinControls.UI.RadTreeNode
                            If sys.Setup = "DK" Then
                                nSPTTest.Text = "SPT Data"
                            Else
                                nSPTTest.Text = "SPT Data"

                            End If
                            If DisplayCheckboxes Then
                                nSPTTest.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                            End If
                            nSPTTest.Value = "CalraVan$SPTData"
                            nSPTTest.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                            ntemp.Nodes.Add(nSPTTest)

                            For Each SPTData As SPTData In EPoint.SPTTests
                                Dim nSPTTest1 As New Telerik.WinControls.UI.RadTreeNode
                                ' The label is the depth to two decimals followed by NReport, e.g.
                                ' "3.00 " and then the report text.
                                nSPTTest1.Text = Format(SPTData.Depth, "0.00") & " " & SPTData.NReport
                                If DisplayCheckboxes Then
                                    nSPTTest1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                End If
                                nSPTTest1.Tag = SPTData
                                nSPTTest1.Value = SPTData.TestId
                                nSPTTest.Nodes.Add(nSPTTest1)

                            Next
                        End If

                        ' Penetration tests are labeled by TestType and depth, and keyed by
                        ' TestId.
                        If EPoint.PenetrationTests.Count > 0 Then
                            Dim nPenetrationTest As New Telerik.WinControls.UI.RadTreeNode
                            If sys.Setup = "DK" Then
                                nPenetrationTest.Text = "Sonderinger"
                            Else
                                nPenetrationTest.Text = "Penetration Tests"

                            End If
                            If DisplayCheckboxes Then
                                nPenetrationTest.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                            End If
                            nPenetrationTest.Value = "CalraVan$PenetrationTests"
                            nPenetrationTest.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                            ntemp.Nodes.Add(nPenetrationTest)

                            For Each PenetrationTest As PenetrationTest In EPoint.PenetrationTests
                                Dim nPenetrationTest1 As New Telerik.WinControls.UI.RadTreeNode
                                ' TestType "DP" at depth 4 gives "DP 4.00".
                                nPenetrationTest1.Text = PenetrationTest.TestType & " " & Format(PenetrationTest.Depth, "0.00")
                                If DisplayCheckboxes Then
                                    nPenetrationTest1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                End If
                                nPenetrationTest1.Tag = PenetrationTest
                                nPenetrationTest1.Value = PenetrationTest.TestId
                                nPenetrationTest.Nodes.Add(nPenetrationTest1)
                            Next
                        End If


                        ' Point summaries show a depth interval and, when it can be found, the
                        ' layer they refer to.
                        If EPoint.PointSummaries.Count > 0 Then
                            Dim nPointSummary As New Telerik.WinControls.UI.RadTreeNode
                            If sys.Setup = "DK" Then
                                nPointSummary.Text = "Geotek. Resumé"
                            Else
                                nPointSummary.Text = "Geotech. Resumé"
                            End If
                            If DisplayCheckboxes Then
                                nPointSummary.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                            End If
                            nPointSummary.Value = "CalraVan$PointSummaries"
                            nPointSummary.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                            ntemp.Nodes.Add(nPointSummary)

                            For Each PointSummary As PointSummary In EPoint.PointSummaries
                                Dim nPointSummary1 As New Telerik.WinControls.UI.RadTreeNode
                                ' Depth1 0 and Depth2 3 start the label as "0.00 3.00"; a Depth2
                                ' of -999 or less leaves just "0.00".
                                T = Format(PointSummary.Depth1, "0.00")
                                If PointSummary.Depth2 > -999 Then
                                    T &= " " & Format(PointSummary.Depth2, "0.00")
                                End If
                                ' The layer name comes from the project's own LayerSeries. When
                                ' the project has none, or no layer carries the summary's LayerId,
                                ' the label keeps only the depths.
                                If Not IsNothing(Project.LayerSeries) Then
                                    ' Find runs the lambda against each layer in turn; the closure
                                    ' reads PointSummary from the current pass of the loop.
                                    Dim Layer As Layer = Project.LayerSeries.Layers.Find(Function(x) x.LayerId = PointSummary.LayerId)
                                    If Not IsNothing(Layer) Then
                                        T &= " - " & Layer.Layer
                                    End If
                                End If
                                nPointSummary1.Text = T
                                If DisplayCheckboxes Then
                                    nPointSummary1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                End If
                                nPointSummary1.Tag = PointSummary
                                ' Summaries are keyed by SummaryId.
                                nPointSummary1.Value = PointSummary.SummaryId
                                nPointSummary.Nodes.Add(nPointSummary1)
                            Next
                        End If

                        ' cSample decides only whether the Analysis Samples group is created. It
                        ' is 0 when IncludeAnalysisSamples is False, ActiveAnalysisSamplesCount
                        ' when ActiveSamplesOnly is True, and AnalysisSamplesCount otherwise.
                        Dim cSample As Integer
                        If IncludeAnalysisSamples = False Then
                            cSample = 0
                        ElseIf ActiveSamplesOnly = True Then
                            cSample = EPoint.ActiveAnalysisSamplesCount
                        Else
                            cSample = EPoint.AnalysisSamplesCount

                        End If
                        ' With IncludeAnalysisSamples False the count is forced to 0, so the whole
                        ' analysis sample branch is skipped for every point.
                        If cSample > 0 Then
                            Dim nAnalysisSample As New Telerik.WinControls.UI.RadTreeNode
                            If sys.Setup = "DK" Then
                                nAnalysisSample.Text = "Analyseprøver"
                            Else
                                nAnalysisSample.Text = "Analysis Samples"

                            End If
                            If DisplayCheckboxes Then
                                nAnalysisSample.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                            End If
                            nAnalysisSample.Value = "CalraVan$AnalysisSamples"
                            nAnalysisSample.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                            ntemp.Nodes.Add(nAnalysisSample)

                            ' The loop walks all of EPoint.AnalysisSamples and filters each one
                            ' itself, rather than relying on the count chosen above.
                            For Each AnalysisSample As AnalysisSample In EPoint.AnalysisSamples

                                ' A sample is shown when it is active or when inactive samples are
                                ' allowed. With ActiveSamplesOnly False every sample passes.
                                If AnalysisSample.Active = True Or ActiveSamplesOnly = False Then

                                    Dim nAnalysisSample1 As New Telerik.WinControls.UI.RadTreeNode
                                    ' MediumId 1 and SampleNo "S7" start the label as "1 - S7".
                                    T = AnalysisSample.MediumId.ToString & " - " & AnalysisSample.SampleNo
                                    ' Each optional part is added only when its value is above
                                    ' -999 or, for the date, later than #1/1/1900#. Missing fields
                                    ' are simply dropped from the label.
                                    If AnalysisSample.JupiterId > -999 Then
                                        T &= " - " & AnalysisSample.JupiterId.ToString
                                    End If
                                    ' The ProjectCode check decides whether JupiterProject2 is
                                    ' appended, even though ProjectCode itself is not shown.
                                    If AnalysisSample.ProjectCode > -999 Then
                                        T &= " " & AnalysisSample.JupiterProject2
                                    End If
                                    If AnalysisSample.SampleDate > #1/1/1900# Then
                                        ' A date passing the check is added as yyyy.MM.dd after "
                                        ' - ".
                                        T &= " - " & Format(AnalysisSample.SampleDate, "yyyy.MM.dd")
                                    End If
                                    If AnalysisSample.Depth1 > -999 Then
                                        T &= " - " & Format(AnalysisSample.Depth1, "0.00")
                                    End If
                                    ' The inactive marker mirrors the one on points: it is
                                    ' appended only while inactive samples are being shown.
                                    If Not ActiveSamplesOnly Then
                                        If Not AnalysisSample.Active Then
                                            If sys.Setup = "DK" Then
                                                T &= " - Ikke Aktiv"
                                            Else
                                                T &= " - Not Active"
                                            End If
                                        End If
                                    End If

                                    nAnalysisSample1.Text = T
                                    If DisplayCheckboxes Then
                                        nAnalysisSample1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                    End If
                                    nAnalysisSample1.Tag = AnalysisSample
                                    ' Analysis samples are keyed by SampleId, and their values and
                                    ' remarks attach to this node.
                                    nAnalysisSample1.Value = AnalysisSample.SampleId
                                    nAnalysisSample.Nodes.Add(nAnalysisSample1)

                                    ' Analysis values attach under the sample when present.
                                    If AnalysisSample.AnalysisValues.Count > 0 Then
                                        Dim nAnalysisValue As New Telerik.WinControls.UI.RadTreeNode
                                        If sys.Setup = "DK" Then
                                            nAnalysisValue.Text = "Analyseværdier"
                                        Else
                                            nAnalysisValue.Text = "Analysis Values"

                                        End If
                                        If DisplayCheckboxes Then
                                            nAnalysisValue.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                        End If
                                        nAnalysisValue.Value = "CalraVan$AnalysisValues"
                                        nAnalysisValue.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                                        nAnalysisSample1.Nodes.Add(nAnalysisValue)

                                        For Each AnalysisValue As AnalysisValue In AnalysisSample.AnalysisValues
                                            Dim nAnalysisValue1 As New Telerik.WinControls.UI.RadTreeNode
                                            ' The label is only the ParameterId padded to four
                                            ' digits, so 42 shows "0042"; the measured value
                                            ' itself is not in the label.
                                            nAnalysisValue1.Text = Format(AnalysisValue.ParameterId, "0000")
                                            If DisplayCheckboxes Then
                                                nAnalysisValue1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                            End If
                                            nAnalysisValue1.Tag = AnalysisValue
                                            ' Analysis values are keyed by AnalysisId.
                                            nAnalysisValue1.Value = AnalysisValue.AnalysisId
                                            nAnalysisValue.Nodes.Add(nAnalysisValue1)
                                        Next
                                    End If

                                    ' Remarks attach under the sample, labeled by LineNo and keyed
                                    ' by RemarkId.
                                    If AnalysisSample.AnalysisRemarks.Count > 0 Then
                                        Dim nAnalysisRemark As New Telerik.WinControls.UI.RadTreeNode
                                        If sys.Setup = "DK" Then
                                            nAnalysisRemark.Text = "Bemærkninger"
                                        Else
                                            nAnalysisRemark.Text = "Analysis Remarks"

                                        End If
                                        If DisplayCheckboxes Then
                                            nAnalysisRemark.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                        End If
                                        nAnalysisRemark.Value = "CalraVan$AnalysisRemarks"
                                        nAnalysisRemark.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                                        nAnalysisSample1.Nodes.Add(nAnalysisRemark)

                                        For Each AnalysisRemark As AnalysisRemark In AnalysisSample.AnalysisRemarks
                                            Dim nAnalysisRemark1 As New Telerik.WinControls.UI.RadTreeNode
                                            nAnalysisRemark1.Text = AnalysisRemark.LineNo
                                            If DisplayCheckboxes Then
                                                nAnalysisRemark1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                            End If
                                            nAnalysisRemark1.Tag = AnalysisRemark
                                            nAnalysisRemark1.Value = AnalysisRemark.RemarkId
                                            nAnalysisRemark.Nodes.Add(nAnalysisRemark1)

                                        Next
                                    End If
                                End If
                            Next

                        End If

                        ' Amber values hang directly under the point, outside the Analysis Samples
                        ' group, and are built whether or not IncludeAnalysisSamples is set.
                        If EPoint.AnalysisAmberValues.Count > 0 Then
                            Dim nAnalysisAmberValue As New Telerik.WinControls.UI.RadTreeNode
                            If sys.Setup = "DK" Then
                                nAnalysisAmberValue.Text = "Alarmværdier"
                            Else
                                nAnalysisAmberValue.Text = "Amber Values"

                            End If
                            If DisplayCheckboxes Then
                                nAnalysisAmberValue.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                            End If
                            nAnalysisAmberValue.Value = "CalraVan$AnalysisAmberValues"
                            nAnalysisAmberValue.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                            ntemp.Nodes.Add(nAnalysisAmberValue)

                            For Each AnalysisAmberValue As AnalysisAmberValue In EPoint.AnalysisAmberValues
                                Dim nAnalysisAmberValue1 As New Telerik.WinControls.UI.RadTreeNode
                                ' MediumId 1, IntakeNo 2 and ParameterId 42 give "1 2 42", with no
                                ' padding, unlike the parameter codes above.
                                T = AnalysisAmberValue.MediumId.ToString & " " & AnalysisAmberValue.IntakeNo.ToString & " " & AnalysisAmberValue.ParameterId.ToString
                                nAnalysisAmberValue1.Text = T
                                If DisplayCheckboxes Then
                                    nAnalysisAmberValue1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                End If
                                nAnalysisAmberValue1.Tag = AnalysisAmberValue
                                ' Amber values are keyed by ValueId.
                                nAnalysisAmberValue1.Value = AnalysisAmberValue.ValueId
                                nAnalysisAmberValue.Nodes.Add(nAnalysisAmberValue1)
                            Next
                        End If

                        ' Analysis plannings are labeled by planned date and can own a list of
                        ' planned groups.
                        If EPoint.AnalysisPlannings.Count > 0 Then
                            Dim nAnalysisPlanning As New Telerik.WinControls.UI.RadTreeNode
                            If sys.Setup = "DK" Then
                                nAnalysisPlanning.Text = "Analyseplanlægning"
                            Else
                                nAnalysisPlanning.Text = "Analysis Planning"
                            End If
                            If DisplayCheckboxes Then
                                nAnalysisPlanning.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                            End If
                            nAnalysisPlanning.Value = "CalraVan$AnalysisPlannings"
                            nAnalysisPlanning.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                            ntemp.Nodes.Add(nAnalysisPlanning)

                            For Each AnalysisPlanning As AnalysisPlanning In EPoint.AnalysisPlannings
                                Dim nAnalysisPlanning1 As New Telerik.WinControls.UI.RadTreeNode
                                ' The planned date is shown as yyyy.MM.dd.
                                T = Format(AnalysisPlanning.PlannedDate, "yyyy.MM.dd")
                                nAnalysisPlanning1.Text = T
                                If DisplayCheckboxes Then
                                    nAnalysisPlanning1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                End If
                                nAnalysisPlanning1.Tag = AnalysisPlanning
                                nAnalysisPlanning1.Value = AnalysisPlanning.PlannedId
                                nAnalysisPlanning.Nodes.Add(nAnalysisPlanning1)

                                ' Planned groups attach under their planning node when present.
                                If AnalysisPlanning.AnalysisPlanningGroups.Count > 0 Then
                                    Dim nGroups As New Telerik.WinControls.UI.RadTreeNode()
                                    If sys.Setup = "DK" Then
                                        nGroups.Text = "Analysepakker / Parametre"
                                    Else
                                        nGroups.Text = "Analysis Groups / Parameters"

                                    End If
                                    If DisplayCheckboxes Then
                                        nGroups.CheckType = CheckType.CheckBox
                                    End If
                                    nGroups.Value = "CalraVan$AnalysisPlanningGroups"
                                    ' FontStyle.Bold here is the same style as the fully qualified
                                    ' System.Drawing.FontStyle.Bold used elsewhere.
                                    nGroups.Font = New Font("Segoe UI", 8.25!, FontStyle.Bold)
                                    nAnalysisPlanning1.Nodes.Add(nGroups)

                                    For Each AnalysisPlanningGroup As AnalysisPlanningGroup In AnalysisPlanning.AnalysisPlanningGroups
                                        Dim nGroup As New Telerik.WinControls.UI.RadTreeNode()
                                        nGroup.Text = AnalysisPlanningGroup.GroupName
                                        If DisplayCheckboxes Then
                                            nGroup.CheckType = CheckType.CheckBox
                                        End If
                                        nGroup.Tag = AnalysisPlanningGroup
                                        ' Groups are labeled by GroupName and keyed by
                                        ' PlannedGroupId.
                                        nGroup.Value = AnalysisPlanningGroup.PlannedGroupId
                                        nGroups.Nodes.Add(nGroup)

                                    Next
                                End If
                            Next

                        End If


                        ' Point documents are built only when IncludeDocuments is True, the same
                        ' switch that controls the project data files.
                        If IncludeDocuments Then
                            ' As with project documents, the group is created when the point has
                            ' any documents, but only active ones get nodes, so the group can end
                            ' up empty.
                            If EPoint.Documents.Count > 0 Then

                                Dim nDocument As New Telerik.WinControls.UI.RadTreeNode
                                If sys.Setup = "DK" Then
                                    nDocument.Text = "Dokumenter"
                                Else
                                    nDocument.Text = "Documents"

                                End If
                                If DisplayCheckboxes Then
                                    nDocument.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                End If
                                nDocument.Value = "CalraVan$Documents"
                                nDocument.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                                ntemp.Nodes.Add(nDocument)

                                ' The LINQ query keeps only documents with DocumentActive = True.
                                For Each Document As Document In (From pDocument In EPoint.Documents Where pDocument.DocumentActive = True)

                                    Dim ndoc As New Telerik.WinControls.UI.RadTreeNode
                                    ' The label is the document type, a space and the document
                                    ' text.
                                    ndoc.Text = Document.DocumentType & " " & Document.Document
                                    If DisplayCheckboxes Then
                                        ndoc.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                    End If
                                    ndoc.Tag = Document
                                    ndoc.Value = Document.DocumentId

                                    ' The path is appended only when DocumentFile is non-empty and
                                    ' Dir finds the file; the empty check comes first so Dir never
                                    ' gets an empty path here.
                                    If Document.DocumentFile <> "" Then
                                        If Dir(Document.DocumentFile) <> "" Then
                                            ndoc.Text &= " " & Document.DocumentFile
                                        End If
                                    End If
                                    nDocument.Nodes.Add(ndoc)

                                    ' Document items and revisions attach under each document
                                    ' node.
                                    If Document.DocumentItems.Count > 0 Then
                                        Dim nItem As New Telerik.WinControls.UI.RadTreeNode
                                        If sys.Setup = "DK" Then
                                            nItem.Text = "Tilh. Prøver"
                                        Else
                                            nItem.Text = "Document Items"
                                        End If
                                        If DisplayCheckboxes Then
                                            nItem.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                        End If
                                        nItem.Value = "CalraVan$DocumentItems"
                                        nItem.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                                        ndoc.Nodes.Add(nItem)

                                        For Each DocumentItem As DocumentItem In Document.DocumentItems
                                            Dim ntemp1 As New Telerik.WinControls.UI.RadTreeNode
                                            ' Items are labeled by ItemId and keyed by the same
                                            ' ItemId.
                                            ntemp1.Text = DocumentItem.ItemId.ToString
                                            If DisplayCheckboxes Then
                                                ntemp1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                            End If
                                            ntemp1.Tag = DocumentItem
                                            ntemp1.Value = DocumentItem.ItemId
                                            nItem.Nodes.Add(ntemp1)
                                        Next

                                    End If

                                    ' Revisions are labeled by Revision and keyed by RevisionId.
                                    If Document.DocumentRevisions.Count > 0 Then
                                        Dim nRevisions As New Telerik.WinControls.UI.RadTreeNode
                                        If sys.Setup = "DK" Then
                                            nRevisions.Text = "Revisioner"
                                        Else
                                            nRevisions.Text = "Document Revisions"
                                        End If
                                        If DisplayCheckboxes Then
                                            nRevisions.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                        End If
                                        nRevisions.Value = "CalraVan$DocumentRevisions"
                                        nRevisions.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                                        ndoc.Nodes.Add(nRevisions)

                                        For Each DocumentRevision As DocumentRevision In Document.DocumentRevisions
                                            Dim ntemp1 As New Telerik.WinControls.UI.RadTreeNode
                                            ntemp1.Text = DocumentRevision.Revision
                                            If DisplayCheckboxes Then
                                                ntemp1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                            End If
                                            ntemp1.Tag = DocumentRevision
                                            ntemp1.Value = DocumentRevision.RevisionId
                                            nRevisions.Nodes.Add(ntemp1)
                                        Next

                                    End If

                                Next
                            End If
                        End If

                        ' Point events use "Status" as the Danish group label and "Point Events"
                        ' as the English one.
                        If EPoint.PointEvents.Count > 0 Then
                            Dim nPointEvent As New Telerik.WinControls.UI.RadTreeNode
                            If sys.Setup = "DK" Then
                                nPointEvent.Text = "Status"
                            Else
                                nPointEvent.Text = "Point Events"

                            End If
                            If DisplayCheckboxes Then
                                nPointEvent.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                            End If
                            nPointEvent.Value = "CalraVan$PointEvents"
                            nPointEvent.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                            ntemp.Nodes.Add(nPointEvent)

                            For Each PointEvent As PointEvent In EPoint.PointEvents
                                Dim ntemp1 As New Telerik.WinControls.UI.RadTreeNode
                                ' The label is the event date as yyyy.MM.dd, a dash and
                                ' Status.ToString.
                                ntemp1.Text = Format(PointEvent.EventDate, "yyyy.MM.dd") & " - " & PointEvent.Status.ToString
                                If DisplayCheckboxes Then
                                    ntemp1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                End If
                                ntemp1.Tag = PointEvent
                                ' Events are keyed by EventId.
                                ntemp1.Value = PointEvent.EventId
                                nPointEvent.Nodes.Add(ntemp1)

                            Next
                        End If

                    Next
                End If

                ' CPT settings hang under the project node, not under a point, and are added after
                ' all points are done.
                If Project.CPTSettings.Count > 0 Then
                    Dim nCPTSetting As New Telerik.WinControls.UI.RadTreeNode
                    If sys.Setup = "DK" Then
                        nCPTSetting.Text = "CPT Opsætting"
                    Else
                        nCPTSetting.Text = "CPT Settings"

                    End If
                    If DisplayCheckboxes Then
                        nCPTSetting.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    nCPTSetting.Value = "CalraVan$CPTSettings"
                    nCPTSetting.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                    nproject.Nodes.Add(nCPTSetting)

                    For Each CPTSetting As CPTSetting In Project.CPTSettings
                        Dim ntemp1 As New Telerik.WinControls.UI.RadTreeNode
                        ' Every settings record gets the label "-", so settings are told apart
                        ' only by the CPTSettingsId in Value and the record in Tag.
                        ntemp1.Text = "-"
                        If DisplayCheckboxes Then
                            ntemp1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                        End If
                        ntemp1.Tag = CPTSetting
                        ntemp1.Value = CPTSetting.CPTSettingsId
                        nCPTSetting.Nodes.Add(ntemp1)

                    Next

                End If

                ' Project summaries are labeled by layer name when one can be found.
                If Project.ProjectSummaries.Count > 0 Then
                    Dim nProjectSummary As New Telerik.WinControls.UI.RadTreeNode
                    If sys.Setup = "DK" Then
                        nProjectSummary.Text = "Geotek. Resumé - Projekt"
                    Else
                        nProjectSummary.Text = "Geotech. Resumé - Project"

                    End If
                    If DisplayCheckboxes Then
                        nProjectSummary.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    nProjectSummary.Value = "CalraVan$ProjectSummary"
                    nProjectSummary.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                    nproject.Nodes.Add(nProjectSummary)

                    For Each ProjectSummary As ProjectSummary In Project.ProjectSummaries
                        Dim nProjectSummary1 As New Telerik.WinControls.UI.RadTreeNode

                        ' When the project has a LayerSeries and a layer matches the summary's
                        ' LayerId, the layer name is the label. Otherwise the label falls back to
                        ' SummaryId as text.
                        If Not IsNothing(Project.LayerSeries) Then
                            Dim Layer As Layer = Project.LayerSeries.Layers.Find(Function(x) x.LayerId = ProjectSummary.LayerId)
                            If IsNothing(Layer) Then
                                T = ProjectSummary.SummaryId.ToString
                            Else
                                T = Layer.Layer
                            End If
                        Else
                            T = ProjectSummary.SummaryId.ToString
                        End If

                        nProjectSummary1.Text = T
                        If DisplayCheckboxes Then
                            nProjectSummary1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                        End If
                        nProjectSummary1.Tag = ProjectSummary
                        ' Project summaries are keyed by SummaryId.
                        nProjectSummary1.Value = ProjectSummary.SummaryId
                        nProjectSummary.Nodes.Add(nProjectSummary1)
                    Next
                End If

                ' The Areas group is created from the full count, but only active areas get nodes.
                If Project.Areas.Count > 0 Then
                    Dim nArea As New Telerik.WinControls.UI.RadTreeNode
                    If sys.Setup = "DK" Then
                        nArea.Text = "Arealer"
                    Else
                        nArea.Text = "Areas"

                    End If
                    If DisplayCheckboxes Then
                        nArea.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    nArea.Value = "CalraVan$Areas"
                    nArea.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                    nproject.Nodes.Add(nArea)

                    ' The query keeps areas with Active = True.
                    For Each Area As Area In (From pArea In Project.Areas Where pArea.Active = True)
                        Dim nArea1 As New Telerik.WinControls.UI.RadTreeNode
                        ' The label is nz(Area.Area, "-").
                        nArea1.Text = nz(Area.Area, "-")
                        If DisplayCheckboxes Then
                            nArea1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                        End If
                        nArea1.Tag = Area
                        nArea1.Value = Area.AreaId
                        nArea.Nodes.Add(nArea1)

                        ' Vertices attach under their area node.
                        If Area.AreaVertices.Count > 0 Then
                            Dim nAreaVertex As New Telerik.WinControls.UI.RadTreeNode
                            If sys.Setup = "DK" Then
                                nAreaVertex.Text = "Koordinater"
                            Else
                                nAreaVertex.Text = "Vertices"

                            End If
                            If DisplayCheckboxes Then
                                nAreaVertex.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                            End If
                            nAreaVertex.Value = "CalraVan$AreaVertices"
                            nAreaVertex.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                            nArea1.Nodes.Add(nAreaVertex)

                            For Each AreaVertex As AreaVertex In Area.AreaVertices
                                Dim nAreaVertex1 As New Telerik.WinControls.UI.RadTreeNode
                                ' Each vertex is labeled with nz(AreaVertex.Sequence, "-") and
                                ' keyed by VertexId.
                                nAreaVertex1.Text = nz(AreaVertex.Sequence, "-")
                                If DisplayCheckboxes Then
                                    nAreaVertex1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                End If
                                nAreaVertex1.Tag = AreaVertex
                                nAreaVertex1.Value = AreaVertex.VertexId
                                nAreaVertex.Nodes.Add(nAreaVertex1)
                            Next
                        End If

                    Next

                End If

                ' The Alignments group is created from the full count, but only active alignments
                ' get nodes.
                If Project.Alignments.Count > 0 Then
                    Dim nAlignment As New Telerik.WinControls.UI.RadTreeNode
                    If sys.Setup = "DK" Then
                        nAlignment.Text = "Linieføringer"
                    Else
                        nAlignment.Text = "Alignments"

                    End If
                    If DisplayCheckboxes Then
                        nAlignment.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    nAlignment.Value = "CalraVan$Alignments"
                    nAlignment.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                    nproject.Nodes.Add(nAlignment)

                    ' The query keeps alignments with Active = True.
                    For Each Alignment As Alignment In (From pAlignment In Project.Alignments Where pAlignment.Active = True)
                        Dim nAlignment1 As New Telerik.WinControls.UI.RadTreeNode
                        nAlignment1.Text = nz(Alignment.Alignment, "-")
                        If DisplayCheckboxes Then
                            nAlignment1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                        End If
                        nAlignment1.Tag = Alignment
                        nAlignment1.Value = Alignment.AlignmentId
                        nAlignment.Nodes.Add(nAlignment1)

                        ' Vertices and events each form a sub-group under the alignment node.
                        If Alignment.AlignmentVertices.Count > 0 Then
                            Dim nAlignmentVertices As New Telerik.WinControls.UI.RadTreeNode
                            If sys.Setup = "DK" Then
                                nAlignmentVertices.Text = "Koordinater"
                            Else
                                nAlignmentVertices.Text = "Vertices"

                            End If
                            If DisplayCheckboxes Then
                                nAlignmentVertices.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                            End If
                            nAlignmentVertices.Value = "CalraVan$AlignmentVertices"
                            nAlignmentVertices.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                            nAlignment1.Nodes.Add(nAlignmentVertices)

                            For Each AlignmentVertex As AlignmentVertex In Alignment.AlignmentVertices
                                Dim nAlignmentVertex As New Telerik.WinControls.UI.RadTreeNode
                                ' The vertex label is nz(AlignmentVertex.Station, 0) formatted to
                                ' two decimals, e.g. a station of 125 shows "125.00".
                                nAlignmentVertex.Text = Format(nz(AlignmentVertex.Station, 0), "0.00")
                                If DisplayCheckboxes Then
                                    nAlignmentVertex.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                End If
                                nAlignmentVertex.Tag = AlignmentVertex
                                nAlignmentVertex.Value = AlignmentVertex.VertexId
                                nAlignmentVertices.Nodes.Add(nAlignmentVertex)

                            Next
                        End If

                        If Alignment.AlignmentEvents.Count > 0 Then
                            Dim nAlignmentEvent As New Telerik.WinControls.UI.RadTreeNode
                            If sys.Setup = "DK" Then
                                ' Both branches set "Events", so the label is the same in both
                                ' setups.
                                nAlignmentEvent.Text = "Events"
                            Else
                                nAlignmentEvent.Text = "Events"

                            End If
                            If DisplayCheckboxes Then
                                nAlignmentEvent.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                            End If
                            nAlignmentEvent.Value = "CalraVan$AlignmentEvents"
                            nAlignmentEvent.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                            nAlignment1.Nodes.Add(nAlignmentEvent)

                            For Each AlignmentEvent As AlignmentEvent In Alignment.AlignmentEvents
                                Dim nAlignmentEvent1 As New Telerik.WinControls.UI.RadTreeNode
                                ' EventType "Bridge" at Station1 40 gives "Bridge - 40.00", using
                                ' nz(AlignmentEvent.Station1, 0) for the number.
                                nAlignmentEvent1.Text = AlignmentEvent.EventType & " - " & Format(nz(AlignmentEvent.Station1, 0), "0.00")
                                If DisplayCheckboxes Then
                                    nAlignmentEvent1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                End If
                                nAlignmentEvent1.Tag = AlignmentEvent
                                nAlignmentEvent1.Value = AlignmentEvent.EventId
                                nAlignmentEvent.Nodes.Add(nAlignmentEvent1)
                            Next
                        End If

                    Next

                End If

                ' The Sections group is created from the full count, but only active sections get
                ' nodes.
                If Project.Sections.Count > 0 Then
                    Dim nSection As New Telerik.WinControls.UI.RadTreeNode
                    If sys.Setup = "DK" Then
                        nSection.Text = "Snit"
                    Else
                        nSection.Text = "Sections"

                    End If
                    If DisplayCheckboxes Then
                        nSection.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                    End If
                    nSection.Value = "CalraVan$Sections"
                    nSection.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                    nproject.Nodes.Add(nSection)

                    ' The query keeps sections with Active = True.
                    For Each Section As Section In (From pSection In Project.Sections Where pSection.Active = True)
                        Dim nSection1 As New Telerik.WinControls.UI.RadTreeNode
                        nSection1.Text = nz(Section.SectionName, "-")
                        If DisplayCheckboxes Then
                            nSection1.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                        End If
                        nSection1.Tag = Section
                        nSection1.Value = Section.SectionId
                        nSection.Nodes.Add(nSection1)

                        ' Section points attach under their section node.
                        If Section.SectionPoints.Count > 0 Then

                            Dim nSectionPoints As New Telerik.WinControls.UI.RadTreeNode
                            If sys.Setup = "DK" Then
                                nSectionPoints.Text = "Snitpunkter"
                            Else
                                nSectionPoints.Text = "Section Points"

                            End If
                            If DisplayCheckboxes Then
                                nSectionPoints.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                            End If
                            nSectionPoints.Value = "CalraVan$SectionPoints"
                            nSectionPoints.Font = New Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
                            nSection1.Nodes.Add(nSectionPoints)

                            For Each SectionPoint As SectionPoint In Section.SectionPoints
                                Dim nSectionPoint As New Telerik.WinControls.UI.RadTreeNode
                                ' Section points are labeled by Sequence and keyed by
                                ' SectionPointId.
                                nSectionPoint.Text = SectionPoint.Sequence.ToString
                                If DisplayCheckboxes Then
                                    nSectionPoint.CheckType = Telerik.WinControls.UI.CheckType.CheckBox
                                End If
                                nSectionPoint.Tag = SectionPoint
                                nSectionPoint.Value = SectionPoint.SectionPointId
                                nSectionPoints.Nodes.Add(nSectionPoint)

                            Next

                        End If

                    Next

                End If

            Next
            ' The root is expanded once the project loop ends, including after an abort, but not
            ' when an exception jumps to Catch.
            nprojekt.Expand()

        Catch ex As Exception
            ' ex.ToString shows the exception type, message and stack trace in a plain message
            ' box. The method then returns normally, so callers get no signal that loading failed.
            MsgBox(ex.ToString)
        Finally
            ' This runs on success, abort and failure alike, so the status always reads "Finished
            ' ..." afterwards, even after an error.
            cFormMain.Msg.Text = "Finished ..."
            ' ProgressEnd closes the ProgressBegin made at the top, and placing it in Finally
            ' makes it run on every exit from the Try.
            cFormMain.ProgressEnd()
        End Try
    End Sub


End Class
