' Lets a pivot grid field opt in, through an attached Boolean property, to a header menu entry
' that switches its summary function at run time. Turning the property on builds a sub menu with
' one check item per PivotPartFieldSubType value and adds it to the owning grid's
' HeaderMenuCustomizations. Turning it off finds that sub menu by the field name in its Tag and
' removes it. Click handlers unpack each check item's Tag to update the field and refresh the
' check marks, and every handler logs and swallows exceptions.
Imports DevExpress.Xpf.Bars
Imports DevExpress.Xpf.PivotGrid
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports System.Windows

Public Partial Class HeaderMenuHelper

    ''' <summary>
    ''' Defaults to False and calls OnAllowRuntimeSummaryTypeChanging on each change of value, so
    ''' setting True adds the menu entry and setting False removes it again.
    ''' </summary>
    Public Shared ReadOnly AllowRuntimeSummaryTypeChangingProperty As DependencyProperty = DependencyProperty.RegisterAttached("AllowRuntimeSummaryTypeChanging", GetType(Boolean), GetType(HeaderMenuHelper), New FrameworkPropertyMetadata(False, New PropertyChangedCallback(AddressOf OnAllowRuntimeSummaryTypeChanging)))

    Public Shared Sub SetAllowRuntimeSummaryTypeChanging(element As DependencyObject, value As Boolean)
        element.SetValue(AllowRuntimeSummaryTypeChangingProperty, value)
    End Sub

    Public Shared Function GetAllowRuntimeSummaryTypeChanging(element As DependencyObject) As Boolean
        Return CType(element.GetValue(AllowRuntimeSummaryTypeChangingProperty), Boolean)
    End Function

    ''' <summary>
    ''' The sub menu's Tag holds the field name that later lookups use to show, hide or remove it,
    ''' and each value of targetType becomes one check item wired to the given click handler.
    ''' </summary>
    Shared Private Function CreateMenuSubItem(text As String, field As PivotGridField, targetType As Type,
                                   dependencyPropertyChangedEventHandler As DependencyPropertyChangedEventHandler,
                                   itemClickEventHandler As ItemClickEventHandler) As BarSubItem
        Dim barItem As New BarSubItem()
        barItem.Content = text
        barItem.Tag = field.Name
        AddHandler barItem.DataContextChanged, dependencyPropertyChangedEventHandler
        Dim subMenu As BarCheckItem
        For Each obj As Object In System.[Enum].GetValues(targetType)
            subMenu = New BarCheckItem()

            If obj.ToString = "Sum" Then
                subMenu.Content = My.Resources.Resources.Sum
            ElseIf obj.ToString = "Minimum" Then
                subMenu.Content = My.Resources.Resources.Minimum
            ElseIf obj.ToString = "Maximum" Then
                subMenu.Content = My.Resources.Resources.Maximum
            ElseIf obj.ToString = "Count" Then
                subMenu.Content = My.Resources.Resources.Count
            End If

            ' Layout read back by the click handlers: index 0 is the grid, 1 the field name, 2 the
            ' enum value and 3 the parent sub menu whose check marks get refreshed.
            subMenu.Tag = New Object() {field.Parent, field.Name, obj, barItem}
            AddHandler subMenu.ItemClick, itemClickEventHandler
            barItem.ItemLinks.Add(subMenu)
        Next

        Return barItem
    End Function

    Public Shared Sub OnAllowRuntimeSummaryTypeChanging(o As DependencyObject, args As DependencyPropertyChangedEventArgs)
        Try
            Dim field As PivotGridField = TryCast(o, PivotGridField)
            ' A field that is not yet in a grid has no menu collection to change, so nothing is
            ' added, and the callback does not run again when the parent is set later unless the
            ' value changes.
            If field Is Nothing OrElse field.Parent Is Nothing Then
                Exit Sub
            End If
            If CBool(args.NewValue) Then
                Dim item = CreateMenuSubItem(My.Resources.Resources.CustomPivotGridLocalizer_CustomizationFormAddTo, field, GetType(PivotPartFieldSubType), AddressOf summaryTypeMenu_DataContextChanged, AddressOf OnSummaryTypeClicked)
                UpdateSummaryItemsCheckState(field, item)
                DirectCast(field.Parent, PivotGridControl).HeaderMenuCustomizations.Add(item)
            Else
                Dim itemToRemove As BarSubItem = Nothing
                ' Only the first BarSubItem whose Tag text equals the field name is removed, which
                ' relies on CreateMenuSubItem having stored field.Name in Tag.
                For Each barManagerControllerAction As Object In DirectCast(field.Parent, PivotGridControl).HeaderMenuCustomizations
                    If TypeOf barManagerControllerAction Is BarSubItem AndAlso CType(barManagerControllerAction, BarSubItem).Tag.ToString() = field.Name Then
                        itemToRemove = CType(barManagerControllerAction, BarSubItem)
                        Exit For
                    End If
                Next

                If itemToRemove IsNot Nothing Then DirectCast(field.Parent, PivotGridControl).HeaderMenuCustomizations.Remove(itemToRemove)
            End If
        Catch ex As Exception
            TraceLog.LogError(ex)
        End Try

    End Sub

    Private Shared Sub OnSummaryTypeClicked(sender As Object, e As ItemClickEventArgs)
        Try
            Dim barItem = TryCast(sender, BarItem)

            ' The field is looked up by name on the grid at each click instead of being held by
            ' the item.
            Dim p = DirectCast(barItem.Tag, Object())
            Dim pc As PivotGridControl = CType(p(0), PivotGridControl)
            Dim field As PivotGridField = pc.Fields.GetFieldByName(CStr(p(1)))
            ' For example, clicking the Maximum item sets FieldSummaryType.Max; any value without
            ' its own case falls back to Sum.
            Select Case CType(p(2), PivotPartFieldSubType)
                Case PivotPartFieldSubType.Count
                    field.SummaryType = FieldSummaryType.Count
                Case PivotPartFieldSubType.Maximum
                    field.SummaryType = FieldSummaryType.Max
                Case PivotPartFieldSubType.Minimum
                    field.SummaryType = FieldSummaryType.Min
                Case PivotPartFieldSubType.Sum
                    field.SummaryType = FieldSummaryType.Sum
                Case Else
                    field.SummaryType = FieldSummaryType.Sum
            End Select
            UpdateSummaryItemsCheckState(field, CType(p(3), BarSubItem))
        Catch ex As Exception
            TraceLog.LogError(ex)
        End Try

    End Sub

    Private Shared Sub summaryTypeMenu_DataContextChanged(sender As Object, e As DependencyPropertyChangedEventArgs)
        Try
            Dim item = TryCast(sender, BarSubItem)
            Dim field As PivotGridField = GetFieldFromDataContext(e.NewValue, CStr(item.Tag))

            If field IsNot Nothing Then
                ' Every enabled field adds its own sub menu to the same grid collection, so an
                ' item shows only when the field found for the new data context carries the name
                ' in its Tag.
                item.IsVisible = CStr(item.Tag) = field.Name
                If item.IsVisible Then
                    UpdateSummaryItemsCheckState(field, item)
                End If
            End If
        Catch ex As Exception
            TraceLog.LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same Tag layout as the summary type items, but casts the stored value straight to
    ''' FieldSummaryDisplayType with no mapping.
    ''' </summary>
    Private Shared Sub OnSummaryDisplayTypeClicked(sender As Object, e As ItemClickEventArgs)
        Try
            Dim barItem = TryCast(sender, BarItem)
            Dim p = DirectCast(barItem.Tag, Object())
            Dim pc As PivotGridControl = CType(p(0), PivotGridControl)
            Dim field As PivotGridField = pc.Fields.GetFieldByName(CStr(p(1)))
            field.SummaryDisplayType = CType(p(2), FieldSummaryDisplayType)
            UpdateSummaryDisplayTypeItemsCheckState(field, CType(p(3), BarSubItem))
        Catch ex As Exception
            TraceLog.LogError(ex)
        End Try

    End Sub

End Class
