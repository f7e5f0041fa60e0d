' Moves drawing data between Telerik property stores and drawing objects, and controls how the
' property grid shows and edits SQL and expression items. PropertyStoreAddFormData and
' PropertyStoreGetFormData use the same two item names, so values added by one are read back by
' the other. CreateItemElement and Editing both read PropertyGrid.SelectedObject as a
' RadPropertyStore and sort items into the same three kinds: SQL, function expressions and Select
' expressions. With Option Compare Text, string equality tests such as the "Select" match ignore
' case.
Option Compare Text

Imports Telerik.WinControls.UI
Imports Utilities
Imports DrawUtilities2

Partial Public Class FormDraw
    Inherits Telerik.WinControls.UI.RadForm

#Region "Properties"

#End Region 'Properties

#Region "Property grid"

#Region "PropertyStore"

    ''' <summary>
    ''' Reads values back by key, using DrawSym.Prefix plus a suffix such as ".p.x". Optional
    ''' members are read only when their b flag is set. If a key is missing, the exception is shown
    ''' in a message box, so fields assigned before it keep their new values and later ones stay
    ''' unchanged.
    ''' </summary>
    Public Sub PropertyStoreGetDrawSym(PropertyStore As RadPropertyStore, DrawSym As DrawSym)
        Dim ps As RadPropertyStore = PropertyStore
        With ps
            Try
                DrawSym.Symbol = .Item(DrawSym.Prefix).Value
                If DrawSym.bAnchor Then DrawSym.Anchor = .Item(DrawSym.Prefix + ".Anchor").Value
                DrawSym.p.X = .Item(DrawSym.Prefix + ".p.x").Value
                DrawSym.p.Y = .Item(DrawSym.Prefix + ".p.y").Value
                If DrawSym.bWidth Then DrawSym.Width = .Item(DrawSym.Prefix + ".Width").Value
                If DrawSym.bHeight Then DrawSym.Height = .Item(DrawSym.Prefix + ".Height").Value
                If DrawSym.bAngle Then DrawSym.Angle = .Item(DrawSym.Prefix + ".Angle").Value
                If DrawSym.bScale Then DrawSym.Scale = .Item(DrawSym.Prefix + ".Scale").Value
                If DrawSym.bStyleId Then DrawSym.StyleId = .Item(DrawSym.Prefix + ".StyleId").Value
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        End With

    End Sub


    ''' <summary>
    ''' Both items go under the caller's Category, with an empty description.
    ''' </summary>
    Public Sub PropertyStoreAddFormData(PropertyStore As RadPropertyStore, DrawForm As DrawForm, Category As String)
        Dim ps As RadPropertyStore = PropertyStore
        With ps
            Try
                .Add(New PropertyStoreItem(GetType(Guid), "FormRelationId", DrawForm.FormRelationId, "", Category))
                .Add(New PropertyStoreItem(GetType(String), "FormWhere", DrawForm.FormWhere, "", Category))
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        End With

    End Sub

    Public Sub PropertyStoreGetFormData(PropertyStore As RadPropertyStore, DrawForm As DrawForm)
        Dim ps As RadPropertyStore = PropertyStore
        With ps
            Try
                DrawForm.FormRelationId = .Item("FormRelationId").Value
                DrawForm.FormWhere = .Item("FormWhere").Value
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        End With

    End Sub

#End Region

    ''' <summary>
    ''' Setting Tag to the form lets the custom SQL and expression elements reach it.
    ''' </summary>
    Private Sub PropertyGrid_CreateItemElement(sender As Object, e As CreatePropertyGridItemElementEventArgs) Handles PropertyGrid.CreateItemElement
        Try
            If e.Item.Name = "SQL" Then
                e.ItemElementType = GetType(PropertyGridItemElementSQL)
                e.Item.Tag = Me
            ElseIf InStr(e.Item.Name, "Expr") > 0 Then
                Dim ps As RadPropertyStore = PropertyGrid.SelectedObject
                ' nz turns a null value into an empty string, so Trim and Mid do not fail on it.
                Dim Expr As String = nz(ps.Item(e.Item.Name).Value, "")

                ' For example, "  public function F()" trims to text whose first 15 characters
                ' match despite the case.
                If Mid(Trim(Expr), 1, 15) = "Public Function" Then
                    e.ItemElementType = GetType(PropertyGridItemElementExpression)
                    e.Item.Tag = Me
                ElseIf Mid(Trim(Expr), 1, 6) = "Select" Then 'SQL
                    e.ItemElementType = GetType(PropertyGridItemElementSQL)
                    e.Item.Tag = Me
                Else
                    e.ItemElementType = GetType(StandardItem)
                End If

            Else
                ' The exact type test skips subclasses of PropertyGridItem. Boolean items keep the
                ' element type the grid already chose.
                If e.Item.GetType Is GetType(PropertyGridItem) Then
                    Dim Item As PropertyGridItem
                    Item = TryCast(e.Item, PropertyGridItem)
                    Select Case Item.PropertyType.Name
                        Case "Boolean"
                        Case Else
                            e.ItemElementType = GetType(StandardItem)
                    End Select
                End If

            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub PropertyGrid_Disposed(sender As Object, e As EventArgs) Handles PropertyGrid.Disposed
    End Sub


#End Region 'Property grid

#Region "Property grid cancel edit"

    Private Sub PropertyGrid_Editing(sender As Object, e As PropertyGridItemEditingEventArgs) Handles PropertyGrid.Editing
        ' Only items whose Description is "CancelEdit" are blocked here. Expr items that are
        ' neither a function nor a Select statement can still be edited.
        If e.Item.Description = "CancelEdit" Then
            If e.Item.Name = "SQL" Then
                e.Cancel = True
            ElseIf InStr(e.Item.Name, "Expr") > 0 Then
                Dim ps As RadPropertyStore = PropertyGrid.SelectedObject
                Dim Expr As String = nz(ps.Item(e.Item.Name).Value, "")

                If Mid(Trim(Expr), 1, 15) = "Public Function" Then
                    e.Cancel = True
                ElseIf Mid(Trim(Expr), 1, 6) = "Select" Then 'Sql
                    Me.FormParameters.GetValues(999)
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

#End Region 'Property grid cancel edit

End Class
