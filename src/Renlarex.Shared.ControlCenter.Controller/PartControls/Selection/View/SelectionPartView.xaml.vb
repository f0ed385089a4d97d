' Holds the WPF user control of a selection part and the helper classes its layout uses. When data
' is created or changed, the control works out for each data field with a function button whether
' that button shows, by asking PartHelper about the matching function in the part's function set.
' It also moves focus to the Open or Preview button depending on usage, forwards failure-popup
' events to the view model, and can make Enter act like Tab. MyDockLayoutManager styles generated
' groups and focuses the first field once loaded. PageContentSelectorBehavior fills a layout panel
' from a page template, and ItemsSourceForPageBehavior adds one layout item per visible field and
' records the first one as the manager's focus target.
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports Renlarex.Shared.ControlCenter.Controller.Shared.DataCollectionController
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Namespace PartControls.Selection.View
    Partial Friend Class SelectionPartView
        Inherits UserControl

        Public Sub New()
            ' The theme goes on before InitializeComponent so that the XAML loaded there can
            ' resolve its resources.
            Renlarex.Shared.ControlCenter.Theme.SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(Me)

            ' Dieser Aufruf ist für den Designer erforderlich.
            InitializeComponent()

            ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

        End Sub

        ''' <summary>
        ''' DirectCast throws if DataContext holds another type, and yields Nothing while
        ''' DataContext is Nothing, which UpdateFunctionButtonVisibility checks for.
        ''' </summary>
        Public ReadOnly Property ViewModel As SelectionPartViewModel
            Get
                Return DirectCast(DataContext, SelectionPartViewModel)
            End Get
        End Property

        Private Sub OnDataCreate(ByVal sender As Object, ByVal e As EventArgs)
            UpdateButtonBar()
        End Sub

        Private Sub OnDataChanged(ByVal sender As Object, ByVal e As EventArgs)
            UpdateButtonBar()
        End Sub

        Private Sub UpdateButtonBar()
            UpdateFunctionButtonVisibility()
        End Sub

        ''' <summary>
        ''' Only data fields with a non-empty FunctionButtonFunctionName are considered. The first
        ''' function with that name decides Visible or Collapsed; a field whose name matches no
        ''' function keeps its current visibility. Metadata must be a SelectionPart for the cast to
        ''' succeed.
        ''' </summary>
        Private Sub UpdateFunctionButtonVisibility()
            If ViewModel IsNot Nothing Then
                For Each dfKv In ViewModel.DataFields
                    Dim dataFieldViewModel = dfKv.Value
                    If dataFieldViewModel IsNot Nothing Then
                        If dataFieldViewModel.FunctionButtonFunctionName <> String.Empty Then
                            Dim selectedPart = CType(ViewModel.Metadata, SelectionPart)
                            Dim function1 = selectedPart.FunctionSet.Functions.FirstOrDefault(Function(p) p.Name = dataFieldViewModel.FunctionButtonFunctionName)
                            If function1 IsNot Nothing Then
                                Dim errorText = String.Empty
                                Dim isPerm = False
                                ' A one-element list with this part's view model, together with
                                ' SingleSelection, asks whether the function is enabled as if only
                                ' this part were selected. isPerm and errorText are passed in but
                                ' not read afterwards.
                                Dim partVms = New List(Of SelectionPartViewModel)
                                partVms.Add(ViewModel)
                                Dim showFunctionButton = PartHelper.ShouldEnableContextMenuItem(selectedPart.Fields, selectedPart.FunctionSet.Functions, function1, Nothing, partVms, ContextMenuManager.SelectionUnit.SingleSelection, Enumerations.PartType.Selection, Nothing, isPerm, errorText, False)
                                If showFunctionButton Then
                                    dataFieldViewModel.FunctionButtonVisibility = Windows.Visibility.Visible
                                Else
                                    dataFieldViewModel.FunctionButtonVisibility = Windows.Visibility.Collapsed
                                End If
                            End If
                        End If
                    End If
                Next
            End If
        End Sub


        ''' <summary>
        ''' Any usage other than Unspecific or Report leaves focus where it is.
        ''' </summary>
        Private Sub OnUpdateFocusedField(ByVal sender As Object, ByVal e As EventArgs)
            Select Case ViewModel.Usage
                Case SelectionUsage.Unspecific
                    OpenButton.Focus()
                Case SelectionUsage.Report
                    PreviewButton.Focus()
            End Select
        End Sub


        Private Sub OnLoaded(ByVal sender As Object, e As RoutedEventArgs)
        End Sub

        ''' <summary>
        ''' Only the field name is used to locate the error; subPartName and uuid are ignored.
        ''' </summary>
        Private Sub FailuresPopup1_GoToErrorField(ByVal sender As Object, ByVal subPartName As String, ByVal uuid As String, fieldName As String) Handles FailuresPopup1.GoToErrorField
            ViewModel.GoToErrorField(fieldName)
        End Sub

        Private Sub FailuresPopup1_ShowDetails(ByVal sender As Object, ByVal fieldName As String, ByVal detailText As String) Handles FailuresPopup1.ShowDetails
            ViewModel.Presenter.InfoMessage(ViewModel.Presenter.Host, detailText, True)
        End Sub

        ''' <summary>
        ''' Acts only when the host's MoveAfterEnter setting is on and no modifier key is held.
        ''' </summary>
        Private Sub CboUserSettings_PreviewKeyDown(sender As Object, e As KeyEventArgs)
            'Alle anderen Kombinationen sollen nicht gesteuert werden.
            If ViewModel.Presenter.Host.AppInfo.MoveAfterEnter AndAlso
                   Keyboard.Modifiers = ModifierKeys.None AndAlso
                   (e.Key = Key.Enter OrElse e.Key = Key.Enter) Then

                'Pressing Enter opens the dropdown box, if the focused element was on a combo box.
                'For the Enter Key to work as Tab, we don't want that.
                Dim fe = TryCast(Keyboard.FocusedElement, FrameworkElement)
                ' If the focused element is not a FrameworkElement, the key stays unhandled and
                ' Enter keeps its default behavior.
                If fe IsNot Nothing Then
                    e.Handled = True
                    fe.MoveFocus(New TraversalRequest(FocusNavigationDirection.Next))
                End If
            End If

        End Sub

    End Class

    Friend Class MyDockLayoutManager
        Inherits DevExpress.Xpf.Docking.DockLayoutManager

        ''' <summary>
        ''' Assigned by ItemsSourceForPageBehavior.AddField to the first data field it places; the
        ''' Loaded handler then gives that field focus.
        ''' </summary>
        Public Property MyFirstControlVm As DataFieldViewModel

        Private Sub MyDockLayoutManager_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
            If MyFirstControlVm IsNot Nothing Then
                MyFirstControlVm.SetFocus()
            End If
        End Sub

        Private Sub MyDockLayoutManager_AfterLayoutRootCreatedEvent(sender As Object, group As DevExpress.Xpf.Docking.LayoutGroup) Handles Me.AfterLayoutRootCreatedEvent
            ' FindResource throws if no resource with this key is reachable from the manager.
            group.Style = FindResource("LayoutRootStyle")
        End Sub

        Private Sub MyDockLayoutManager_AfterDocumentGroupCreatedEvent(sender As Object, group As DevExpress.Xpf.Docking.DocumentGroup) Handles Me.AfterDocumentGroupCreatedEvent
            group.Style = FindResource("DocumentGroupStyle")
        End Sub

        ''' <summary>
        ''' Handles Me.AfterLayoutRootCreatedEvent above binds to this shadowing event, so that
        ''' styling runs when RaiseEventAfterLayoutRootCreated is called.
        ''' </summary>
        Public Shadows Event AfterLayoutRootCreatedEvent(sender As Object, group As DevExpress.Xpf.Docking.LayoutGroup)
        Public Shadows Sub RaiseEventAfterLayoutRootCreated(ByVal group As DevExpress.Xpf.Docking.LayoutGroup)
            RaiseEvent AfterLayoutRootCreatedEvent(Me, group)
        End Sub


        Public Shadows Event AfterDocumentGroupCreatedEvent(sender As Object, group As DevExpress.Xpf.Docking.DocumentGroup)
        Public Shadows Sub RaiseEventAfterDocumentGroupCreated(ByVal group As DevExpress.Xpf.Docking.DocumentGroup)
            RaiseEvent AfterDocumentGroupCreatedEvent(Me, group)
        End Sub

        Public ReadOnly Property MainDocumentGroup As DevExpress.Xpf.Docking.DocumentGroup
            Get
                ' Expects the first item of LayoutRoot to be a DocumentGroup; the DirectCast
                ' throws for any other item type.
                Return DirectCast(Me.LayoutRoot.Item(0), DevExpress.Xpf.Docking.DocumentGroup)
            End Get
        End Property
    End Class

    Friend Class PageContentSelectorBehavior
        Inherits DevExpress.Mvvm.UI.Interactivity.Behavior(Of DevExpress.Xpf.Docking.LayoutPanel)

        ''' <summary>
        ''' Re-entrancy guard that is true while a page is being built, so a nested change of
        ''' Content during that time is ignored.
        ''' </summary>
        Private _shouldLockContentUpdate As Boolean

        Public Shared ReadOnly ContentProperty As DependencyProperty = DependencyProperty.Register("Content", GetType(Object), GetType(PageContentSelectorBehavior), New PropertyMetadata(New PropertyChangedCallback(Sub(d, e) DirectCast(d, PageContentSelectorBehavior).OnContentPropertyChanged(d, e))))

        Public Property StandardPageTemplate As DataTemplate

        Public Property Content As Object
            Get
                Return GetValue(ContentProperty)
            End Get
            Set(value As Object)
                SetValue(ContentProperty, value)
            End Set
        End Property

        ''' <summary>
        ''' Changes that arrive before the behavior is attached are dropped. Each change loads a
        ''' fresh copy of StandardPageTemplate, replacing the panel's previous page content. Both
        ''' the new content and the panel get the page view model as DataContext, so bindings inside
        ''' the template and on the panel resolve against the same page. The new value must be a
        ''' SelectionPartPageViewModel or Nothing for the cast to succeed.
        ''' </summary>
        Private Sub OnContentPropertyChanged(ByVal d As DependencyObject, ByVal e As DependencyPropertyChangedEventArgs)
            If _shouldLockContentUpdate Then
                Exit Sub
            End If
            If AssociatedObject Is Nothing Then
                Exit Sub
            End If

            _shouldLockContentUpdate = True

            Dim pageViewModel = DirectCast(e.NewValue, SelectionPartPageViewModel)
            Dim pageContent As FrameworkElement
            Dim template As DataTemplate = StandardPageTemplate
            pageContent = DirectCast(template.LoadContent(), FrameworkElement)
            pageContent.DataContext = pageViewModel
            AssociatedObject.Content = pageContent
            AssociatedObject.DataContext = pageViewModel

            _shouldLockContentUpdate = False
        End Sub
    End Class

    Friend Class ItemsSourceForPageBehavior
        Inherits DevExpress.Mvvm.UI.Interactivity.Behavior(Of DevExpress.Xpf.Docking.LayoutGroup)

        ''' <summary>
        ''' Only ItemsSource has a change callback. FieldStyle and GroupStyle are read when that
        ''' callback runs, so they must be set before ItemsSource to take effect.
        ''' </summary>
        Public Shared ReadOnly ItemsSourceProperty As DependencyProperty = DependencyProperty.Register("ItemsSource", GetType(ObjectModel.ObservableCollection(Of SelectionPartFieldItemViewModel)), GetType(ItemsSourceForPageBehavior), New PropertyMetadata(New PropertyChangedCallback(Sub(d, e) DirectCast(d, ItemsSourceForPageBehavior).OnItemsSourceChanged(d, e))))
        Public Shared ReadOnly FieldStyleProperty As DependencyProperty = DependencyProperty.Register("FieldStyle", GetType(Style), GetType(ItemsSourceForPageBehavior))
        Public Shared ReadOnly GroupStyleProperty As DependencyProperty = DependencyProperty.Register("GroupStyle", GetType(Style), GetType(ItemsSourceForPageBehavior))

        Public Property ItemsSource As ObjectModel.ObservableCollection(Of SelectionPartFieldItemViewModel)
            Get
                Return DirectCast(GetValue(ItemsSourceProperty), ObjectModel.ObservableCollection(Of SelectionPartFieldItemViewModel))
            End Get
            Set(value As ObjectModel.ObservableCollection(Of SelectionPartFieldItemViewModel))
                SetValue(ItemsSourceProperty, value)
            End Set
        End Property

        Public Property FieldStyle As Style
            Get
                Return DirectCast(GetValue(FieldStyleProperty), Style)
            End Get
            Set(value As Style)
                SetValue(FieldStyleProperty, value)
            End Set
        End Property

        Public Property GroupStyle As Style
            Get
                Return DirectCast(GetValue(GroupStyleProperty), Style)
            End Get
            Set(value As Style)
                SetValue(GroupStyleProperty, value)
            End Set
        End Property

        ''' <summary>
        ''' The fields come from the group's DataContext page view model, not from the new
        ''' ItemsSource value, which only acts as a trigger. Fields whose control is Collapsed are
        ''' skipped. Setting ItemsSource to Nothing stores an empty collection, which raises this
        ''' handler again with a non-null value, so the page's fields are added on that pass. The
        ''' DirectCast throws if the group's manager is a plain DockLayoutManager.
        ''' </summary>
        Private Sub OnItemsSourceChanged(ByVal d As DependencyObject, ByVal e As DependencyPropertyChangedEventArgs)
            Dim manager As MyDockLayoutManager
            Dim pageViewModel As SelectionPartPageViewModel
            Dim layoutGroup As DevExpress.Xpf.Docking.LayoutGroup = AssociatedObject
            layoutGroup.Orientation = Orientation.Vertical
            layoutGroup.Style = GroupStyle
            pageViewModel = DirectCast(layoutGroup.DataContext, SelectionPartPageViewModel)
            manager = DirectCast(DevExpress.Xpf.Docking.DockLayoutManager.GetDockLayoutManager(layoutGroup), MyDockLayoutManager)

            If manager IsNot Nothing Then
                If ItemsSource IsNot Nothing Then
                    Dim visibleItems = (From item In pageViewModel.FieldItems Where item.DataFieldControl.Visibility <> Visibility.Collapsed).ToList()
                    For Each fieldItem In visibleItems
                        AddField(manager, layoutGroup, fieldItem)
                    Next
                Else
                    ItemsSource = New ObjectModel.ObservableCollection(Of SelectionPartFieldItemViewModel)
                End If
            End If
        End Sub

        Private Sub AddField(ByVal manager As MyDockLayoutManager, ByVal layoutGroup As DevExpress.Xpf.Docking.LayoutGroup, ByVal field As SelectionPartFieldItemViewModel)
            Dim layoutItem As DevExpress.Xpf.Docking.LayoutControlItem
            ' Index 0 is available because InitializePageView keeps only items with at least one
            ' data field.
            Dim itemName As String = field.MyDataFields(0).Name

            ' The first field added anywhere under this manager becomes the focus target; later
            ' fields do not replace it.
            If manager.MyFirstControlVm Is Nothing Then
                manager.MyFirstControlVm = field.MyDataFields(0)
            End If

            ' A leading "$" is not allowed in a WPF element name, so "$User" becomes
            ' "System_User".
            If itemName.StartsWith("$") Then
                itemName = "System_" & itemName.Substring(1)
            End If

            layoutItem = New DevExpress.Xpf.Docking.LayoutControlItem With {
                .Name = itemName,
                .DataContext = field,
                .Style = FieldStyle,
                .CaptionFormat = "{0}"
            }
            layoutGroup.Items.Add(layoutItem)
        End Sub

        Protected Overrides Sub OnAttached()
            MyBase.OnAttached()
        End Sub

        Protected Overrides Sub OnDetaching()
            MyBase.OnDetaching()
        End Sub
    End Class
End Namespace
