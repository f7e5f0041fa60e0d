' Fills the export dialog's controls with defaults taken from the current form's metadata and the
' loaded data table. A display name comes from the form title or name. It is cleaned into a table
' name and then joined with the map folder and the selected GIS extension to build the output
' path, which also decides whether the overwrite box starts checked. Most settings then point a
' column list at the first name in a fixed priority list that MetaDBTable contains, falling back
' to an empty selection or to an earlier choice. The method relies on GISFormat and GISExt already
' holding the chosen format. Option Compare Text makes InStr and the "=" string tests here, such
' as the "Google Earth" check, ignore case.
Option Compare Text

Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports SystemUtilities2.sysDefinition

Partial Public Class FormGISExporter
    Inherits Telerik.WinControls.UI.RadForm

    ' Sys-variable defined.
    ' Map-Path
    ' Table name of the selected SG4-table.
    ' The currently selected GIS extension.
    ' Filename
    ' The FromData-class.
    ' The current table defined as a metaDBTable.
    ' The database-table from which the export is to take place.

    ' Sets all of the controls-values to their default settings.
    Private Sub SetDefaults()

        ' Every step runs inside this one Try, so an exception in any step leaves each later
        ' control at its previous value rather than its default.
        Try
            ' Defines the TableName of the FileName.
            If InStr(FormData.metaForm.FormTitle, "&") > 0 Then TableName = FormData.metaForm.FormName Else TableName = Utilities.Strings.nz(FormData.metaForm.FormTitle, FormData.metaForm.FormName)

            ' Defines Title.
            Title.Text = TableName

            ' Replaces unwanted characters with a null character (or underscore).
            Utilities.Strings.change(TableName, ".", "")
            ' The result of each change call is not used, so the cleaning depends on change
            ' altering TableName itself, and each step works on the output of the one before. For
            ' example "Soil-Borings." loses its period here, then the hyphen becomes an
            ' underscore, giving "Soil_Borings".
            Utilities.Strings.change(TableName, ",", "")
            Utilities.Strings.change(TableName, ";", "")
            TableName = Trim(TableName)
            Utilities.Strings.change(TableName, " ", "")
            ' Hyphens become underscores before the collapsing passes, so "A-_B" first becomes
            ' "A__B" and then "A_B".
            Utilities.Strings.change(TableName, "-", "_")
            ' This is repeated three times so that any run of underscores still left after one
            ' pass is shortened again by the next.
            Utilities.Strings.change(TableName, "__", "_")
            Utilities.Strings.change(TableName, "__", "_")
            Utilities.Strings.change(TableName, "__", "_")
            ' Slashes are removed only after the underscore passes, so underscores on both sides
            ' of a slash stay doubled, e.g. "A_/_B" ends as "A__B".
            Utilities.Strings.change(TableName, "/", "")

            ' Defines table.
            Table.Text = TableName

            ' Defines filename.
            If MapPath = "" Then
                ' When this dialog has no folder of its own, the system-wide map path is used; in
                ' either case FileName has no extension at this point.
                FileName = (Sys.MapPath & "\" & TableName)
            Else
                FileName = (MapPath & "\" & TableName)
            End If
            ' With MapPath "D:\GIS", TableName "Soil_Borings" and GISExt "kml", this shows
            ' "D:\GIS\Soil_Borings.kml". Dir then checks that same path: an empty result means no
            ' such file exists, so Overwrite starts unchecked; otherwise it starts checked.
            GISFile.Text = FileName & "." & GISExt

            ' Defines overwrite.
            If Dir(FileName & "." & GISExt, FileAttribute.Normal) = "" Then Overwrite.Checked = False Else Overwrite.Checked = True

            ' Defines GIS format.
            ' This has already been done.

            ' Defines "LoadList".
            ' This has already been done.

            ' Defines description.
            Description.Text = GetDescription()

            ' Defines "InProjectionColumn".
            If MetaDBTable.Contains("CSys") Then InProjectionColumn.SelectedValue = "CSys" _
            Else If MetaDBTable.Contains("CSys1") Then InProjectionColumn.SelectedValue = "CSys1" _
            Else If MetaDBTable.Contains("CSys2") Then InProjectionColumn.SelectedValue = "CSys2" _
            Else If MetaDBTable.Contains("Projection") Then InProjectionColumn.SelectedValue = "Projection" _
            Else If MetaDBTable.Contains("Projection1") Then InProjectionColumn.SelectedValue = "Projection1" _
            Else If MetaDBTable.Contains("Projection2") Then InProjectionColumn.SelectedValue = "Projection2" _
            Else InProjectionColumn.SelectedValue = ""

            ' Defines "InEpsg".
            If InProjectionColumn.SelectedValue <> "" Then
                ' The first row whose chosen projection column is not null supplies InEpsg. If
                ' DTab has no rows, or that column is null in every row, InEpsg keeps its previous
                ' value.
                For Each Row As DataRow In DTab.Rows
                    If Not IsDBNull(Row.Item(InProjectionColumn.SelectedValue)) Then
                        InEpsg.SelectedValue = Row.Item(InProjectionColumn.SelectedValue)
                        ' The loop stops at the first non-null value, so later rows with a
                        ' different projection never change the default.
                        Exit For
                    End If
                Next
            End If

            ' Defines the de default "XColumn" and "YColumn".
            If MetaDBTable.Contains("X") And MetaDBTable.Contains("Y") Then
                ' Coordinate pairs are tested in priority order, and a pair is used only when both
                ' of its columns exist. For example, a table with X, X1 and Y1 but no Y gets X1
                ' and Y1.
                XColumn.SelectedValue = "X"
                YColumn.SelectedValue = "Y"
            ElseIf MetaDBTable.Contains("X1") And MetaDBTable.Contains("Y1") Then
                XColumn.SelectedValue = "X1"
                YColumn.SelectedValue = "Y1"
            ElseIf MetaDBTable.Contains("X2") And MetaDBTable.Contains("Y2") Then
                XColumn.SelectedValue = "X2"
                YColumn.SelectedValue = "Y2"
            ElseIf MetaDBTable.Contains("XUTM32EUREF89") And MetaDBTable.Contains("YUTM32EUREF89") Then
                ' Soil boreholes.
                XColumn.SelectedValue = "XUTM32EUREF89"
                YColumn.SelectedValue = "YUTM32EUREF89"
                ' This and the branches below set InEpsg after the projection-column lookup, so
                ' their fixed code replaces any value read from the data.
                InEpsg.SelectedValue = 25832
            ElseIf MetaDBTable.Contains("LATITUDE") And MetaDBTable.Contains("LONGITUDE") Then
                XColumn.SelectedValue = "LONGITUDE"
                YColumn.SelectedValue = "LATITUDE"
                InEpsg.SelectedValue = 4326
            ElseIf MetaDBTable.Contains("East") And MetaDBTable.Contains("North") Then
                XColumn.SelectedValue = "East"
                YColumn.SelectedValue = "North"
                InEpsg.SelectedValue = 4326
            ElseIf MetaDBTable.Contains("NodeE") And MetaDBTable.Contains("NodeS") Then
                XColumn.SelectedValue = "NodeE"
                YColumn.SelectedValue = "NodeS"
                InEpsg.SelectedValue = 4326
                YScale.SelectedValue = -1
            ElseIf MetaDBTable.Contains("E") And MetaDBTable.Contains("N") Then
                XColumn.SelectedValue = "E"
                YColumn.SelectedValue = "N"
                InEpsg.SelectedValue = 4326
            Else
                ' With no known pair both selections are cleared, and the line-column blocks below
                ' then copy these empty values as their fallback.
                XColumn.SelectedValue = ""
                YColumn.SelectedValue = ""
            End If

            ' Defines ZColumn.
            If MetaDBTable.Contains("Z") Then
                ' Z is chosen independently of the X/Y pair, so a table with X1, Y1 and Z still
                ' gets Z.
                ZColumn.SelectedValue = "Z"
            ElseIf MetaDBTable.Contains("Z1") Then
                ZColumn.SelectedValue = "Z1"
            ElseIf MetaDBTable.Contains("ZDVR90") Then
                ZColumn.SelectedValue = "ZDVR90"
            Else
                ZColumn.SelectedValue = ""
            End If

            ' Defines XScale, YScale and ZScale
            XScale.SelectedValue = 1
            YScale.SelectedValue = 1
            ZScale.SelectedValue = 1

            ' Defines WKT.
            If MetaDBTable.Contains("WKT") Then
                ' A WKT or GObj column also checks WKTPreference; when neither exists only the
                ' column is cleared and the checkbox keeps its previous state.
                WKTColumn.SelectedValue = "WKT"
                WKTPreference.Checked = True
            ElseIf MetaDBTable.Contains("GObj") Then
                WKTColumn.SelectedValue = "GObj"
                WKTPreference.Checked = True
            Else
                WKTColumn.SelectedValue = ""
            End If

            ' Defines ADRColumn.
            If MetaDBTable.Contains("PLANTADDRESS") Then
                ' Only the first matching address name is used, so PLANTADDRESS wins when a table
                ' has both.
                ADRColumn.SelectedValue = "PLANTADDRESS"
            ElseIf MetaDBTable.Contains("ADDRESS1") Then
                ADRColumn.SelectedValue = "ADDRESS1"
            Else
                ADRColumn.SelectedValue = ""
            End If

            ' Defines ZipColumn.
            If MetaDBTable.Contains("POSTALCODE") Then
                ' A table with both POSTALNO and ZIP gets POSTALNO, because the names are tested
                ' in this fixed order.
                PostalCodeColumn.SelectedValue = "POSTALCODE"
            ElseIf MetaDBTable.Contains("POSTALNO") Then
                PostalCodeColumn.SelectedValue = "POSTALNO"
            ElseIf MetaDBTable.Contains("PLANTPOSTALCODE") Then
                PostalCodeColumn.SelectedValue = "PLANTPOSTALCODE"
            ElseIf MetaDBTable.Contains("ZIP") Then
                PostalCodeColumn.SelectedValue = "ZIP"
            Else
                PostalCodeColumn.SelectedValue = ""
            End If

            ' Defines StartTimeColumn.
            If MetaDBTable.Contains("STime") Then
                ' Start and end columns are chosen independently, and EndDate is the only end name
                ' recognised, so a table with STime but no EndDate gets a start column and an
                ' empty end column.
                StartTimeColumn.SelectedValue = "STime"
            ElseIf MetaDBTable.Contains("StartDate") Then
                StartTimeColumn.SelectedValue = "StartDate"
            ElseIf MetaDBTable.Contains("SampleDate") Then
                StartTimeColumn.SelectedValue = "SampleDate"
            ElseIf MetaDBTable.Contains("TimeOfMeas") Then
                StartTimeColumn.SelectedValue = "TimeOfMeas"
            ElseIf MetaDBTable.Contains("GPS_TIME") Then
                StartTimeColumn.SelectedValue = "GPS_TIME"
            Else
                StartTimeColumn.SelectedValue = ""
            End If

            ' Defines EndTimeColumn.
            If MetaDBTable.Contains("EndDate") Then
                EndTimeColumn.SelectedValue = "EndDate"
            Else
                EndTimeColumn.SelectedValue = ""
            End If

            ' Label
            If GISFormat.Text = "Google Earth" Then
                ' Only the Google Earth format changes the marker text; other formats keep the
                ' marker that was set earlier.
                Marker.Text = "Pushpin"
            End If

            ' The label is cleared first so it stays empty when none of the listed columns exist.
            ' Each branch writes column names inside "&[...]", and RoadId with LinkId joins both
            ' with " - ".
            Label.Text = ""
            If MetaDBTable.Contains("PointNo") Then
                Label.Text = "&[PointNo]"
            ElseIf MetaDBTable.Contains("ProjectNo") Then
                Label.Text = "&[ProjectNo]"
            ElseIf MetaDBTable.Contains("Bor") Then
                Label.Text = "&[Bor]"
            ElseIf MetaDBTable.Contains("Loc") Then
                Label.Text = "&[Loc]"
            ElseIf MetaDBTable.Contains("BoreholeNo") Then
                Label.Text = "&[BoreholeNo]"
            ElseIf MetaDBTable.Contains("RoadId") And MetaDBTable.Contains("LinkId") Then
                ' The combined RoadId and LinkId test must come before the single-column ones, or
                ' a table with both would get only RoadId.
                Label.Text = "&[RoadId] - &[LinkId]"
            ElseIf MetaDBTable.Contains("RoadId") Then
                Label.Text = "&[RoadId]"
            ElseIf MetaDBTable.Contains("LinkId") Then
                Label.Text = "&[LinkId]"
            End If

            ' LabelPosition
            LabelPosition.SelectedValue = 2

            ' Defines LineWidth.
            LineWidth.SelectedValue = 1

            ' Style.

            ' Defines color.
            LineColor.BackColor = Color.Red
            FillColor.BackColor = Color.Yellow
            PointColor.BackColor = Color.Orange
            Marker.ForeColor = Color.Orange
            ' The label font starts white for Google Earth and black for every other format, with
            ' the same case-insensitive format test as the marker.
            If GISFormat.Text = "Google Earth" Then LabelFontColor.BackColor = Color.White Else LabelFontColor.BackColor = Color.Black

            ' Defines LabelsInFolder.
            LabelsInFolder.Checked = False

            ' Defines PointSize.
            If PointSize.Text = "" Then PointSize.Text = 7

            ' Defines Marker.
            ' This has already been done.

            ' Defines DataList.
            DataList.SelectedValue = 1

            ' Defines CategoryColumn.
            CategoryColumn.SelectedValue = ""

            ' Defines CategoryType.
            CategoryType.SelectedValue = 1

            ' Defines CategoryMaxItems.
            CategoryMaxItems.Text = 5

            ' Defines PointLevelType.
            PointLevelType.SelectedValue = 0

            ' Defines PointLevel.
            PointLevel.Text = "0"

            ' Defines PointValueScale.
            PointValueScale.SelectedValue = 1

            ' Defines PointStat1Column.
            If MetaDBTable.Contains("Stat1") Then
                ' Stat1 and Stat2 are looked up with separate lists, so a table with Chain1 and
                ' Stat2 gets columns from different families.
                PointStat1Column.SelectedValue = "Stat1"
            ElseIf MetaDBTable.Contains("Chain1") Then
                PointStat1Column.SelectedValue = "Chain1"
            ElseIf MetaDBTable.Contains("Chainage1") Then
                PointStat1Column.SelectedValue = "Chainage1"
            Else
                PointStat1Column.SelectedValue = ""
            End If

            ' Defines PointStat2Column.
            If MetaDBTable.Contains("Stat2") Then
                PointStat2Column.SelectedValue = "Stat2"
            ElseIf MetaDBTable.Contains("Chain2") Then
                PointStat2Column.SelectedValue = "Chain2"
            ElseIf MetaDBTable.Contains("Chainage2") Then
                PointStat2Column.SelectedValue = "Chainage2"
            Else
                PointStat2Column.SelectedValue = ""
            End If

            ' Defines PointCFactorColumn.
            If MetaDBTable.Contains("CFactor") Then
                PointCFactorColumn.SelectedValue = "CFactor"
            Else
                PointCFactorColumn.SelectedValue = ""
            End If

            ' Defines PointTotalLengthColumn.
            If MetaDBTable.Contains("SumAllLengths") Then
                ' SumAllLengths is preferred over Length when a table has both.
                PointTotalLengthColumn.SelectedValue = "SumAllLengths"
            ElseIf MetaDBTable.Contains("Length") Then
                PointTotalLengthColumn.SelectedValue = "Length"
            Else
                PointTotalLengthColumn.SelectedValue = ""
            End If

            ' Defines LineX1Column.
            If MetaDBTable.Contains("XMin") Then
                ' When no start-point name exists, LineX1 copies XColumn's selection, which is why
                ' the X/Y defaults have to be set before this block. The other three line columns
                ' fall back the same way.
                LineX1Column.SelectedValue = "XMin"
            ElseIf MetaDBTable.Contains("XUTMMin") Then
                LineX1Column.SelectedValue = "XUTMMin"
            ElseIf MetaDBTable.Contains("E1") Then
                LineX1Column.SelectedValue = "E1"
            ElseIf MetaDBTable.Contains("StartNodeE") Then
                LineX1Column.SelectedValue = "StartNodeE"
            Else
                LineX1Column.SelectedValue = XColumn.SelectedValue
            End If

            ' Defines LineY1Column.
            If MetaDBTable.Contains("YMin") Then
                LineY1Column.SelectedValue = "YMin"
            ElseIf MetaDBTable.Contains("YUTMMin") Then
                LineY1Column.SelectedValue = "YUTMMin"
            ElseIf MetaDBTable.Contains("S1") Then
                LineY1Column.SelectedValue = "S1"
            ElseIf MetaDBTable.Contains("StartNodeS") Then
                ' StartNodeS also sets YScale to -1, replacing the 1 set above.
                LineY1Column.SelectedValue = "StartNodeS"
                YScale.SelectedValue = -1
            ElseIf MetaDBTable.Contains("StartNodeS") Then
                LineY1Column.SelectedValue = "StartNodeS"
                YScale.SelectedValue = -1
            Else
                LineY1Column.SelectedValue = YColumn.SelectedValue
            End If

            ' Defines LineX2Column.
            If MetaDBTable.Contains("XMax") Then
                LineX2Column.SelectedValue = "XMax"
            ElseIf MetaDBTable.Contains("XUTMMax") Then
                LineX2Column.SelectedValue = "XUTMMax"
            ElseIf MetaDBTable.Contains("EndNodeE") Then
                LineX2Column.SelectedValue = "EndNodeE"
            ElseIf MetaDBTable.Contains("E2") Then
                LineX2Column.SelectedValue = "E2"
            Else
                LineX2Column.SelectedValue = XColumn.SelectedValue
            End If

            ' Defines LineY2Column.
            If MetaDBTable.Contains("YMax") Then
                LineY2Column.SelectedValue = "YMax"
            ElseIf MetaDBTable.Contains("YUTMMax") Then
                LineY2Column.SelectedValue = "YUTMMax"
            ElseIf MetaDBTable.Contains("EndNodeS") Then
                LineY2Column.SelectedValue = "EndNodeS"
            ElseIf MetaDBTable.Contains("StartNodeS") Then
                LineY1Column.SelectedValue = "StartNodeS"
                YScale.SelectedValue = -1
            ElseIf MetaDBTable.Contains("S2") Then
                LineY2Column.SelectedValue = "S2"
            ElseIf MetaDBTable.Contains("StartNodeS") Then
                LineY1Column.SelectedValue = "StartNodeS"
                YScale.SelectedValue = -1
            Else
                LineY2Column.SelectedValue = YColumn.SelectedValue
            End If

            ' Defines LineLevel.
            LineLevel.Text = "0"

            ' Defines LineType.
            LineType.SelectedValue = 0

            ' Defines PolylineLevelType.
            PolylineLevelType.SelectedValue = 0

            ' Defines PolylineLevel.
            PolylineLevel.Text = "0"

            ' Defines CircleValueColumnRadius.
            If MetaDBTable.Contains("V") Then
                ' Radius and height use the same priority list, so by default both circle
                ' dimensions read the same column, for example V when it exists.
                CircleValueColumnRadius.SelectedValue = "V"
            ElseIf MetaDBTable.Contains("amount") Then
                CircleValueColumnRadius.SelectedValue = "amount"
            ElseIf MetaDBTable.Contains("drilldepth") Then
                CircleValueColumnRadius.SelectedValue = "drilldepth"
            Else
                CircleValueColumnRadius.SelectedValue = ""
            End If

            ' Defines CircleValueColumnHeight.
            If MetaDBTable.Contains("V") Then
                CircleValueColumnHeight.SelectedValue = "V"
            ElseIf MetaDBTable.Contains("amount") Then
                CircleValueColumnHeight.SelectedValue = "amount"
            ElseIf MetaDBTable.Contains("drilldepth") Then
                CircleValueColumnHeight.SelectedValue = "drilldepth"
            Else
                CircleValueColumnHeight.SelectedValue = ""
            End If

            ' Defines CircleValueScaleHeight.
            CircleValueScaleHeight.SelectedValue = 1

            ' Defines CircleValueScaleRadius.
            CircleValueScaleRadius.SelectedValue = 1

            ' Defines CircleLevelType.
            CircleLevelType.SelectedValue = 0

            ' Defines CircleLevel.
            CircleLevel.Text = "0"

            ' Defines CylinderLevelColumn1.
            If MetaDBTable.Contains("d1") Then
                ' Column1 takes d1 or top, while Column2 tries d2, bottom, drilldepth and then
                ' amount, so each cylinder end has its own list.
                CylinderLevelColumn1.SelectedValue = "d1"
            ElseIf MetaDBTable.Contains("top") Then
                CylinderLevelColumn1.SelectedValue = "top"
            Else
                CylinderLevelColumn1.SelectedValue = ""
            End If

            ' Defines CylinderLevelColumn2.
            If MetaDBTable.Contains("d2") Then
                CylinderLevelColumn2.SelectedValue = "d2"
            ElseIf MetaDBTable.Contains("bottom") Then
                CylinderLevelColumn2.SelectedValue = "bottom"
            ElseIf MetaDBTable.Contains("drilldepth") Then
                CylinderLevelColumn2.SelectedValue = "drilldepth"
            ElseIf MetaDBTable.Contains("amount") Then
                CylinderLevelColumn2.SelectedValue = "amount"
            Else
                CylinderLevelColumn2.SelectedValue = ""
            End If

            ' Defines CylinderValueColumn1.
            If MetaDBTable.Contains("v1") Then
                CylinderValueColumn1.SelectedValue = "v1"
            Else
                CylinderValueColumn1.SelectedValue = ""
            End If

            ' Defines CylinderValueColumn2.
            If MetaDBTable.Contains("v2") Then
                CylinderValueColumn2.SelectedValue = "v2"
            Else
                CylinderValueColumn2.SelectedValue = ""
            End If

            ' Defines CylinderValueScale.
            CylinderValueScale.SelectedValue = 1

            ' Defines SphereLevelColumn.
            If MetaDBTable.Contains("d") Then
                ' "d" is tested before "d1", so a table with both uses d.
                SphereLevelColumn.SelectedValue = "d"
            ElseIf MetaDBTable.Contains("d1") Then
                SphereLevelColumn.SelectedValue = "d1"
            ElseIf MetaDBTable.Contains("top") Then
                SphereLevelColumn.SelectedValue = "top"
            ElseIf MetaDBTable.Contains("level") Then
                SphereLevelColumn.SelectedValue = "level"
            ElseIf MetaDBTable.Contains("level1") Then
                SphereLevelColumn.SelectedValue = "level1"
            Else
                SphereLevelColumn.SelectedValue = ""
            End If

            ' Defines SphereValueColumn.
            If MetaDBTable.Contains("v") Then
                SphereValueColumn.SelectedValue = "v"
            Else
                SphereValueColumn.SelectedValue = ""
            End If

            ' Defines SphereValueScale.
            SphereValueScale.SelectedValue = 1

        Catch ex As Exception
            ' The full exception text is shown in a message box, and the method then returns
            ' normally, so the caller cannot tell that the defaults were only partly applied.
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

End Class
