' Defines two custom property-grid item elements. One adds a " ... " button to the value cell that
' opens the shared expression form as a floating docked document, and it marks the item's
' Description as "CancelEdit" while the button is held down. The other is a standard element that
' declines mask, combo and expression-valued items, so the grid can pick a different element for
' them. Both report the base element type for theming, so they take its styles.
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Primitives
Imports Telerik.WinControls.Data
Imports System.ComponentModel.Design
Imports Telerik.WinControls.Layouts
Imports Telerik.WinControls
Imports Telerik.WinControls.UI.Docking

Public Class PropertyGridItemElementExpression
    Inherits PropertyGridItemElement

    ''' <summary>
    ''' Created in CreateChildElements and placed inside the value element, so it is drawn within
    ''' the value cell.
    ''' </summary>
    Private button As RadButtonElement

    Protected Overrides Sub CreateChildElements()
        MyBase.CreateChildElements()

        Me.button = New RadButtonElement()
        Me.button.Text = " ... "
        Me.button.StretchHorizontally = False
        Me.button.Margin = New Padding(2)
        Me.button.Alignment = ContentAlignment.MiddleRight
        Me.button.MinSize = New Size(20, 20)
        Me.ValueElement.Children.Add(Me.button)

        AddHandler Me.button.Click, AddressOf Me.button_Click
        AddHandler Me.button.MouseDown, AddressOf Me.button_MouseDown
        AddHandler Me.button.MouseUp, AddressOf Me.button_MouseUp
    End Sub

    Protected Overrides Sub DisposeManagedResources()
        MyBase.DisposeManagedResources()
        RemoveHandler Me.button.Click, AddressOf Me.button_Click
    End Sub
    ''' <summary>
    ''' Always returns False, so the grid never selects this element through its own compatibility
    ''' check.
    ''' </summary>
    Public Overrides Function IsCompatible(data As PropertyGridItemBase, context As Object) As Boolean
        Return False
    End Function

    Private Sub button_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        Me.Data.Description = Nothing
    End Sub

    ''' <summary>
    ''' Description holds "CancelEdit" only from press to release of the button; MouseUp resets it
    ''' to Nothing.
    ''' </summary>
    Private Sub button_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        Me.Data.Description = "CancelEdit"
    End Sub

    Private Sub button_Click(ByVal sender As Object, ByVal e As EventArgs)

        ' A new form is built only when the item's Tag is a FormDraw, seeded with the item's
        ' current value as text; otherwise the existing cFormExpression is docked as it is.
        If TypeOf Me.Data.Tag Is FormDraw Then
            cFormExpression = New FormExpression(sys, CType(Me.Data, PropertyGridItem).Value.ToString, Nothing)
        End If

        ' The active window is captured before docking so it can be reselected afterwards; the new
        ' window is selected last so it ends up with focus.
        Dim cHost As HostWindow = CType(cFormMain.DockMain.ActiveWindow, HostWindow)

        cFormMain.DockMain.DocumentManager.DocumentInsertOrder = DockWindowInsertOrder.InFront
        Dim dockedWindow As HostWindow = cFormMain.DockMain.DockControl(cFormExpression, DockPosition.Right, DockType.Document)
        dockedWindow.DefaultFloatingSize = New Size(800, 600)
        ' Floating state uses DefaultFloatingSize, so the size is set first.
        dockedWindow.DockState = Telerik.WinControls.UI.Docking.DockState.Floating

        If Not IsNothing(cHost) Then cHost.Select()
        dockedWindow.Select()

    End Sub


    ''' <summary>
    ''' Returning the base type makes the theme style this element like an ordinary item element.
    ''' </summary>
    Protected Overrides ReadOnly Property ThemeEffectiveType() As Type
        Get
            Return GetType(PropertyGridItemElement)
        End Get
    End Property
End Class

Public Class StandardItem
    Inherits PropertyGridItemElement

    Public Overrides Function IsCompatible(data As PropertyGridItemBase, context As Object) As Boolean

        Dim item As PropertyGridItem

        Try

            item = TryCast(data, PropertyGridItem)

            If TypeOf item Is PropertyGridItem Then
                ' InStr is 1-based and returns 0 when the text is not found, so > 0 means the name
                ' contains "Mask" anywhere.
                If InStr(item.Name, "Mask") > 0 Then
                    Return False
                ElseIf InStr(item.Name, "Expr") > 0 Then
                    ' Compares the leading 10 or 15 characters of the trimmed value; e.g. name
                    ' "CalcExpr" with value "  Expression ..." gives False, while value "5" falls
                    ' through to the base check.
                    If Mid(Trim(item.Value), 1, 10) = "Expression" Or Mid(Trim(item.Value), 1, 15) = "Public Function" Then
                        Return False
                    End If
                ElseIf Left(item.Name, 5) = "Combo" Then
                    Return False
                End If
            End If

            ' All other items reach the base check, including non-PropertyGridItem data, where
            ' TryCast yields Nothing and the TypeOf test fails.
            Return MyBase.IsCompatible(data, context)

        Catch ex As Exception

            ' Any error is shown in a message box and the element declines the item.
            MsgBox(ex.ToString)
            Return False

        End Try

    End Function

    Protected Overrides ReadOnly Property ThemeEffectiveType() As Type
        Get
            Return GetType(PropertyGridItemElement)
        End Get
    End Property

End Class
