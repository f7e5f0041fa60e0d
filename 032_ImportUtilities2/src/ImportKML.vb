' Reads a KML file into DSet. Each Folder directly under the first Document element becomes a
' DataTable named after the folder, and each Placemark in it becomes a row. Columns are added as
' data appears: Name for every folder, Latitude and Longitude for points, Coordinates for
' polygons, and one string column per SimpleData name. Option Compare Text makes every
' element-name test here ignore case. Any exception stops the walk and is shown in a message box,
' and DSet keeps whatever was built up to that point.
Option Compare Text

Imports Utilities

Public Class ImportKML

    ''' <summary>
    ''' Filled by the constructor; callers read the folder tables from here once New returns.
    ''' </summary>
    Public DSet As New DataSet
    Public Filename As String

    Public Sub New(ByVal Filename As String)
        Dim dt As New DataTable
        Dim dr As DataRow
        Dim xmlDoc As New Xml.XmlDocument
        Dim fields As Xml.XmlNodeList
        Dim xd As Xml.XmlNode
        Dim f As Xml.XmlNode
        Dim xl As Xml.XmlNode
        Dim xp As Xml.XmlNode
        Dim xc As Xml.XmlNode

        Try
            xmlDoc.Load(Filename)
            ' Only the first Document element is walked; a file without one leaves DSet empty and
            ' shows no message.
            fields = xmlDoc.GetElementsByTagName("Document")
            If fields.Count = 0 Then Return
            xd = fields(0)
            ' Only direct children of Document are examined, so Placemarks outside a Folder, or in
            ' a Folder nested inside another Folder, are skipped.
            For Each f In xd.ChildNodes
                If (f.Name = "Folder") Then
                    ' The table joins DSet before its name is known; if a later folder has the
                    ' same name as an existing table, the rename raises an exception and the
                    ' import stops at that folder.
                    dt = New DataTable
                    dt.Columns.Add("Name")
                    DSet.Tables.Add(dt)
                    For Each xl In f.ChildNodes
                        If (xl.Name = "name") Then
                            dt.TableName = xl.InnerText
                        ElseIf (xl.Name = "open") Then
                        ElseIf (xl.Name = "Form") Then
                        ElseIf (xl.Name = "DBId") Then
                        ElseIf (xl.Name = "Placemark") Then
                            ' The row is added before its fields are read, so a column first
                            ' created by a later placemark stays DBNull in earlier rows.
                            dr = dt.NewRow
                            dt.Rows.Add(dr)
                            For Each xp In xl.ChildNodes
                                If (xp.Name = "name") Then
                                    dr("Name") = xp.InnerText
                                ElseIf (xp.Name = "Point") Then
                                    For Each xc In xp.ChildNodes
                                        If (xc.Name = "coordinates") Then
                                            ' Both position columns are created together on the
                                            ' folder's first point.
                                            If Not dt.Columns.Contains("Latitude") Then
                                                dt.Columns.Add("Latitude")
                                                dt.Columns.Add("Longitude")
                                            End If
                                            Dim cd() As String
                                            Dim sCoords As String
                                            sCoords = xc.InnerText
                                            ' KML writes a point as longitude,latitude[,altitude],
                                            ' so token 1 is latitude and token 0 is longitude:
                                            ' "10.5,20.25,0" gives Latitude 20.25 and Longitude
                                            ' 10.5. Val yields 0 for text it cannot read, and
                                            ' fewer than two tokens raise an exception that ends
                                            ' the import.
                                            cd = sCoords.Split(",")
                                            dr("Latitude") = Val(cd(1))
                                            dr("Longitude") = Val(cd(0))
                                        End If
                                    Next
                                ElseIf (xp.Name = "Polygon") Then
                                    If Not dt.Columns.Contains("Coordinates") Then
                                        dt.Columns.Add("Coordinates")
                                    End If
                                    ' Each child's text overwrites the cell, so Coordinates ends
                                    ' up holding the raw, unsplit text of the polygon's last child
                                    ' element.
                                    For Each xc In xp.ChildNodes
                                        Dim sCoords As String
                                        sCoords = xc.InnerText
                                        dr("Coordinates") = sCoords
                                    Next
                                ElseIf (xp.Name = "styleUrl") Then
                                ElseIf (xp.Name = "ExtendedData") Then
                                    For Each xc In xp.ChildNodes
                                        If (xc.Name = "SchemaData") Then
                                            ' SimpleData is accepted both inside SchemaData and
                                            ' directly under ExtendedData; each name attribute
                                            ' creates a column on first sight, and later
                                            ' placemarks reuse that column.
                                            For Each xs As Object In xc.ChildNodes
                                                If (xs.Name = "SimpleData") Then
                                                    ' A SimpleData element without a name attribute
                                                    ' raises an exception here, which ends the import.
                                                    Dim sName As String = xs.Attributes("name").Value
                                                    Dim sValue As String = xs.InnerText
                                                    If Not dt.Columns.Contains(sName) Then
                                                        dt.Columns.Add(sName)
                                                    End If
                                                    dr(sName) = sValue
                                                End If
                                            Next
                                        ElseIf (xc.Name = "SimpleData") Then
                                            Dim sName As String = xc.Attributes("name").Value
                                            Dim sValue As String = xc.InnerText
                                            If Not dt.Columns.Contains(sName) Then
                                                dt.Columns.Add(sName)
                                            End If
                                            dr(sName) = sValue
                                        End If
                                    Next
                                End If
                            Next
                        End If
                    Next
                ElseIf (f.Name = "Style") Then
                End If
            Next
        Catch ex As Exception
            ' The exception text is shown but not rethrown, so the constructor returns normally
            ' after a failure.
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
