' Connects a toggle button to a filter popup through the view model's IsOpen flag. Checking or
' unchecking the button sets IsOpen. When the view model first reports IsOpen as True, the popup
' is built from a DataTemplate resource, anchored to the button and added to the root panel. While
' the popup is open, the view listens to the view model's item-removal events and moves keyboard
' focus so it stays inside the list. The button's width is copied into the view model, and closing
' the popup unchecks the button.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports DevExpress.Xpf.CodeView
Imports DevExpress.Xpf.Core.Native
Imports DevExpress.Xpf.Editors
Imports Renlarex.Core.Logging
Imports Renlarex.[Shared].ControlCenter.Controller.[Shared].Controls.Popup
Imports Renlarex.[Shared].ControlCenter.Controller.Tools

Namespace [Shared].Controls.FilterConfiguration
Partial Class FilterConfigurationView2
    ''' <summary>
    ''' Set by FilterSettingsItemRemoving when focus was already moved to a neighbouring item, so
    ''' FilterSettingsItemRemoved skips its fallback of focusing the first setting.
    ''' </summary>
    Private _isRemovingFilterSettingsItemHandled As Boolean
    ''' <summary>
    ''' Stays Nothing until IsOpen first becomes True, then is kept and reused for the life of the
    ''' view.
    ''' </summary>
    Private _popup As TogglePopup

    Public Property ViewModel As FilterConfigurationViewModel2
        Get
            Return DirectCast(DataContext, FilterConfigurationViewModel2)
        End Get
        Set(ByVal value As FilterConfigurationViewModel2)
            DataContext = value
        End Set
    End Property

    ''' <summary>
    ''' Moves the PropertyChanged subscription from the old view model to the new one, so a replaced
    ''' DataContext no longer calls into this view.
    ''' </summary>
    Private Sub OnDataContextChanged(ByVal sender As Object, ByVal e As DependencyPropertyChangedEventArgs) Handles Me.DataContextChanged
        Dim oldViewModel As FilterConfigurationViewModel2 = TryCast(e.OldValue, FilterConfigurationViewModel2)
        Dim newViewModel As FilterConfigurationViewModel2 = TryCast(e.NewValue, FilterConfigurationViewModel2)

        If oldViewModel IsNot Nothing Then
            RemoveHandler oldViewModel.PropertyChanged, AddressOf OnVmPropertyChanged
        End If

        If newViewModel IsNot Nothing Then
            AddHandler newViewModel.PropertyChanged, AddressOf OnVmPropertyChanged
        End If
    End Sub

    Private Sub OnVmPropertyChanged(ByVal sender As Object, ByVal e As PropertyChangedEventArgs)
        If ViewModel Is Nothing Then Return
        Select Case e.PropertyName
            Case "IsOpen"
                ' Only IsOpen becoming True is handled here, and CreatePopupIfRequired returns
                ' early after the first call.
                If ViewModel.IsOpen Then CreatePopupIfRequired()
        End Select
    End Sub

    Private Sub FlyoutButton_Checked(ByVal sender As Object, ByVal e As RoutedEventArgs)
        If ViewModel Is Nothing Then Return
        ViewModel.IsOpen = True
    End Sub

    Private Sub FlyoutButton_Unchecked(ByVal sender As Object, ByVal e As RoutedEventArgs)
        If ViewModel Is Nothing Then Return
        ViewModel.IsOpen = False
    End Sub

    ''' <summary>
    ''' Keeps FilterToggleButtonWidth in the view model in step with the button each time its size
    ''' changes.
    ''' </summary>
    Private Sub FlyoutButton_SizeChanged(ByVal sender As Object, ByVal e As SizeChangedEventArgs)
        UpdateFilterToggleButtonWidth()
    End Sub

    Private Sub FilterPopup_Closed(ByVal sender As Object, ByVal e As EventArgs)
        If ViewModel Is Nothing Then Return
        ' Unchecking raises FlyoutButton_Unchecked, which sets IsOpen to False, so a popup closed
        ' by any means leaves the view model consistent.
        FlyoutButton.IsChecked = False

        ' The removal handlers are attached in FilterPopup_Opened and detached here, so focus
        ' handling only runs while the popup is open.
        Dim currentViewModel As FilterConfigurationViewModel2 = TryCast(DataContext, FilterConfigurationViewModel2)
        If currentViewModel IsNot Nothing Then
            RemoveHandler currentViewModel.FilterSettingsItemRemoved, AddressOf FilterSettingsItemRemoved
            RemoveHandler currentViewModel.FilterSettingsItemRemoving, AddressOf FilterSettingsItemRemoving
        End If
    End Sub

    Private Sub FilterPopup_Opened(ByVal sender As Object, ByVal e As EventArgs)
        If ViewModel Is Nothing Then Return
        ' The maximum width is refreshed before focus is set, while the popup has just opened.
        ViewModel.RefreshFilterConfigMaxWidth()
        SetFocus()

        Dim currentViewModel As FilterConfigurationViewModel2 = TryCast(DataContext, FilterConfigurationViewModel2)
        If currentViewModel IsNot Nothing Then
            AddHandler currentViewModel.FilterSettingsItemRemoved, AddressOf FilterSettingsItemRemoved
            AddHandler currentViewModel.FilterSettingsItemRemoving, AddressOf FilterSettingsItemRemoving
        End If
    End Sub

    Private Sub FilterPopup_PreviewKeyDown(ByVal sender As Object, ByVal e As Input.KeyEventArgs)
        ' Escape goes through the button's IsChecked, so the normal Unchecked path updates IsOpen.
        If e.Key = Input.Key.Escape Then FlyoutButton.IsChecked = False
    End Sub

    Private Sub SetFocus()
        If _popup.Child Is Nothing Then Return

        'Focus the filter selection
        Dim loadFilterBox As ComboBoxEdit = UIHelper.FindVisualChildByName(Of ComboBoxEdit)(_popup.Child, "LoadFilterBox")
        ' A disabled combo box cannot take focus, so the first filter setting receives it instead.
        If loadFilterBox IsNot Nothing AndAlso loadFilterBox.IsEnabled Then
            loadFilterBox.Focus()
        Else
            ' Wenn nicht, dann irgendeine Einstellung in der Liste fokussieren
            SetFocusToFirstFilterSetting()
        End If
    End Sub

    Private Sub FilterSettingsItemRemoving(ByVal sender As Object, ByVal e As FilterSettingsItemRemoveEventArgs)
        ' Reset first, so any early return leaves the flag False and FilterSettingsItemRemoved
        ' falls back to focusing the first setting.
        _isRemovingFilterSettingsItemHandled = False

        If e.FilterSettingsItem Is Nothing Then Return
        If _popup.Child Is Nothing Then Return

        Dim itemsControl As ItemsControl = UIHelper.FindVisualChildByName(Of ItemsControl)(_popup.Child, "FilterItemsContent")
        If itemsControl Is Nothing Then Return

        Dim itemContainerGenerator As ItemContainerGenerator = itemsControl.ItemContainerGenerator
        If itemContainerGenerator Is Nothing Then Return

        Dim item As DependencyObject = itemContainerGenerator.ContainerFromItem(e.FilterSettingsItem)
        If item Is Nothing Then Return

        ' Compares by reference to find the position of the exact item being removed.
        Dim index As Integer = itemContainerGenerator.Items.Cast(Of FilterSettingsItem2)().IndexOf(Function(i) ReferenceEquals(i, e.FilterSettingsItem))

        Dim newIndex As Integer
        If itemContainerGenerator.Items.Count > 1 Then
            ' Focus moves to the next item, or to the previous item when the removed one is last.
            ' For example, with 3 items, removing index 1 focuses index 2 and removing index 2
            ' focuses index 1. With a single item nothing is moved and the flag stays False.
            newIndex = index + If(index < itemContainerGenerator.Items.Count - 1, +1, -1)
            Dim newItem As UIElement = DependencyObjectExtensions.GetElementByName(itemContainerGenerator.ContainerFromIndex(newIndex), "RemoveButton")
            If newItem Is Nothing Then Return
            ' Focuses the neighbour's RemoveButton inside the items control's focus scope before
            ' the removed container disappears.
            FocusManager.SetFocusedElement(itemsControl, newItem)
            _isRemovingFilterSettingsItemHandled = True
        End If
    End Sub

    Private Sub FilterSettingsItemRemoved(ByVal sender As Object, ByVal e As FilterSettingsItemRemoveEventArgs)
        If _isRemovingFilterSettingsItemHandled Then Exit Sub

        ' Runs later at Render priority, so the list can regenerate its containers after the
        ' removal before the first item is looked up.
        Me.Dispatcher.BeginInvoke(DirectCast(Sub()
                                                 SetFocusToFirstFilterSetting()
                                             End Sub, Action), System.Windows.Threading.DispatcherPriority.Render)
    End Sub

    Private Sub SetFocusToFirstFilterSetting()
        Try
            If _popup.Child Is Nothing Then Return
            Dim itemsControl As ItemsControl = UIHelper.FindVisualChildByName(Of ItemsControl)(_popup.Child, "FilterItemsContent")
            If itemsControl Is Nothing Then Return

            Dim itemContainerGenerator As ItemContainerGenerator = itemsControl.ItemContainerGenerator
            If itemContainerGenerator Is Nothing Then Return

            ' Looks up the FilterSelection element inside the first item's container.
            Dim item As UIElement = DependencyObjectExtensions.GetElementByName(itemContainerGenerator.ContainerFromIndex(0), "FilterSelection")
            If item Is Nothing Then Return

            Input.Keyboard.Focus(item)
        Catch ex As Exception
            ' Focus failures are only logged as warnings and are not passed on to the caller.
            TraceLog.Logger.LogWarning("SetFocusToFirstFilterSetting: {0}", ex)
        End Try
    End Sub

    Private Sub CreatePopupIfRequired()
        If _popup IsNot Nothing Then Return
        ' The width is published before the popup content is created, so the view model already
        ' holds the button's width when the template content loads.
        UpdateFilterToggleButtonWidth()
        ' The template's root must be a TogglePopup, otherwise the CType cast throws.
        _popup = CType(UIHelper.GetResource(Of DataTemplate)(Me, "FilterPopupTemplate").LoadContent(), TogglePopup)
        _popup.PlacementTarget = FlyoutButton
        AddHandler _popup.Opened, AddressOf FilterPopup_Opened
        AddHandler _popup.Closed, AddressOf FilterPopup_Closed
        AddHandler _popup.PreviewKeyDown, AddressOf FilterPopup_PreviewKeyDown
        ' Adding the popup to the root panel's Children puts it in this view's tree, so it
        ' inherits the view's DataContext.
        FilterConfigurationViewRoot.Children.Add(_popup)
    End Sub

    Private Sub UpdateFilterToggleButtonWidth()
        If ViewModel Is Nothing Then Return
        ViewModel.FilterToggleButtonWidth = FlyoutButton.ActualWidth
    End Sub

End Class
End Namespace
