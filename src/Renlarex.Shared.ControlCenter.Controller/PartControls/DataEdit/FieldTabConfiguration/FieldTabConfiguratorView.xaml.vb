Imports System.Windows
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Localizer
Imports DevExpress.Utils.Localization

Namespace PartControls.DataEdit.FieldTabConfiguration

Partial Class FieldTabConfiguratorView
    Implements Renlarex.Shared.ControlCenter.Controller.Shared.LightBox.ILightboxContent


    Private _selectedItems As System.Collections.ObjectModel.ObservableCollection(Of FieldTabConfiguratorFieldItem)


    Public Sub New()
        ' Active is shared across the process, so this localizer applies to every DevExpress grid,
        ' not only this one.
        XtraLocalizer(Of DevExpress.Xpf.Grid.GridControlStringId).Active = New CustomGridControlLocalizer


        Renlarex.Shared.ControlCenter.Theme.SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(Me)

        InitializeComponent()
    End Sub

    Private Sub UserControl_Loaded(sender As Object, e As RoutedEventArgs)
        ListViewColumns.Focus()
    End Sub


    ''' <summary>
    ''' Once the table view has loaded, the stored tab-stop choices are shown as the grid selection.
    ''' </summary>
    Private Sub tableView1_Loaded(sender As Object, e As RoutedEventArgs) Handles tableView1.Loaded
        Dim vm As FieldTabConfiguratorViewModel = DataContext
        vm.SelectionToUI()


    End Sub

    'Als Workaround, da das Selektieren der Gesverweiterung nicht konsistent funktioniert, wird die vorher/nachher Selektierte Liste im Modell verwendet.
    'Since DX over several releases, it is possible to select filtered,sorted or grouped items. A workaround to do this, is to store the 
    'selected items before and restore them after.
    Private Sub ListViewColumns_OnStartGrouping(sender As Object, e As RoutedEventArgs)
        'hier das Patching ins Modell speichern, wenn was selektiert wurde
        SaveSelection()
    End Sub

    ''' <summary>
    ''' The selection is copied because RestoreSelection clears vm.SelectedItems before refilling
    ''' it. Keeping the same collection would lose the whole selection.
    ''' </summary>
    Private Sub SaveSelection()
        Dim vm As FieldTabConfiguratorViewModel = DataContext

        If _selectedItems Is Nothing Then
            _selectedItems = New ObjectModel.ObservableCollection(Of FieldTabConfiguratorFieldItem)
        Else
            _selectedItems.Clear()
        End If

        For Each Item As FieldTabConfiguratorFieldItem In vm.SelectedItems
            _selectedItems.Add(Item)
        Next

    End Sub

    Private Sub RestoreSelection()
        Dim vm As FieldTabConfiguratorViewModel = DataContext

        ' When nothing has been saved yet, the current selection is left as it is.
        If _selectedItems Is Nothing Then Return

        vm.SelectedItems.Clear()
        For Each Item As FieldTabConfiguratorFieldItem In _selectedItems
            vm.SelectedItems.Add(Item)
        Next
    End Sub

    Private Sub ListViewColumns_OnEndGrouping(sender As Object, e As RoutedEventArgs)
        ' hier das Patching wiederherstellen, wenn was selektiert wurde.
        RestoreSelection()
    End Sub

    Private Sub ListViewColumns_OnStartSorting(sender As Object, e As RoutedEventArgs)
        'hier das Patching ins Modell speichern, wenn was selektiert wurde
        SaveSelection()
    End Sub

    Private Sub ListViewColumns_OnEndSorting(sender As Object, e As RoutedEventArgs)
        ' hier das Patching wiederherstellen, wenn was selektiert wurde.
        RestoreSelection()
    End Sub

    ''' <summary>
    ''' There is no matching save on filter change, so this restores the selection stored at the
    ''' last grouping or sort start.
    ''' </summary>
    Private Sub ListViewColumns_OnFilterChanged(sender As Object, e As RoutedEventArgs)
        ' hier das Patching wiederherstellen, wenn was selektiert wurde.
        RestoreSelection()
    End Sub

    Public ReadOnly Property Content As Windows.UIElement _
       Implements [Shared].LightBox.ILightboxContent.Content
        Get
            Return Me
        End Get
    End Property

    Public Event CloseLightboxEvent(sender As Object, e As EventArgs) Implements [Shared].LightBox.ILightboxContent.CloseLightboxEvent

    Public Event CloseLightboxIfValidEvent(sender As Object, e As EventArgs) Implements [Shared].LightBox.ILightboxContent.CloseLightboxIfValidEvent

    Public Function CanClose() As Boolean _
       Implements [Shared].LightBox.ILightboxContent.CanClose
        Return True
    End Function
End Class

End Namespace
