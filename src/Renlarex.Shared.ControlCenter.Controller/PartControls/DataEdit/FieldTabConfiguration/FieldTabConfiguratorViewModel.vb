' Collects the enabled fields of a data edit part into a flat list so the user can choose which of
' them are tab stops. Initialize fills FieldControls once from the part's view model, in its
' visible order. A multi-edit field adds one item per visible column, and any other field adds one
' item for itself. SelectionToUI copies each item's IsTabStop flag into SelectedItems for the UI
' to edit, and SelectionFromUI writes the edited selection back. The expected order is therefore
' Initialize, then SelectionToUI, then SelectionFromUI.
Imports System.Collections.ObjectModel
Imports Renlarex.Shared.Presentation.Infrastructure

Namespace PartControls.DataEdit.FieldTabConfiguration

    Friend Class FieldTabConfiguratorViewModel
        Inherits ViewModelBase

        Private _selectedItems As ObservableCollection(Of FieldTabConfiguratorFieldItem)
        ''' <summary>
        ''' Read-only, so views bound to FieldControls always hold the same instance and are
        ''' notified of each Add made by Initialize.
        ''' </summary>
        Private ReadOnly _fieldControls As New ObservableCollection(Of FieldTabConfiguratorFieldItem)

        ''' <summary>
        ''' Leaves the list empty; Initialize must be called before the selection methods have
        ''' anything to work on.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Sub New(ByVal metadata As Renlarex.Shared.RealTimeData.Common.DataEditPart, ByVal viewModel As Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit.View.DataEditPartViewModel)
            Me.New()
            Me.Initialize(metadata, viewModel)
        End Sub

        ''' <summary>
        ''' A Nothing viewModel returns before IsInitialized is set, so a later call with a real
        ''' view model can still fill the list.
        ''' </summary>
        Public Sub Initialize(ByVal metadata As Renlarex.Shared.RealTimeData.Common.DataEditPart, ByVal viewModel As Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit.View.DataEditPartViewModel)
            If viewModel Is Nothing Then
                Return
            End If

            ' Runs on every call, even after initialization, so the field controls exist before
            ' visible fields are queried.
            viewModel.EnsureAllFieldControlsAreCreated()

            ' The guard keeps repeated calls from adding every field to FieldControls a second
            ' time.
            If Not IsInitialized Then
                Dim visibleOrderedFields = New List(Of Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit.View.VisibleOrderedFieldsInfo)
                viewModel.GetVisibleOrderedFields(visibleOrderedFields)
                ' Declared outside the loop and reassigned for each multi-edit field from the
                ' metadata entry that has the same name.
                Dim subPart As Renlarex.Shared.RealTimeData.Common.MultiDataEditPart = Nothing
                For Each fieldInfo In visibleOrderedFields
                    If TypeOf fieldInfo.DataField Is Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataFieldMultiEdit.DataFieldMultiEditViewModel Then
                        Dim fieldViewModel = DirectCast(fieldInfo.DataField, Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataFieldMultiEdit.DataFieldMultiEditViewModel)
                        Dim visibleColumnNames As New List(Of String)
                        fieldViewModel.GetVisibleOrderedColumns(visibleColumnNames)

                        subPart = metadata.Fields.GetItemEx(fieldInfo.DataField.Name).SubPart
                        For Each columnName In visibleColumnNames
                            ' Columns are looked up only in the first template of the sub part,
                            ' matched by name.
                            Dim subField = subPart.Templates(0).Fields.FirstOrDefault(Function(x) x.Name = columnName)

                            ' The enabled check belongs to the parent multi-edit field, so a
                            ' disabled parent drops all of its columns.
                            If fieldInfo.DataField.IsEnabled Then
                                ' Takes the tab-stop flag from the sub field's metadata, not from
                                ' the parent control.
                                FieldControls.Add(New FieldTabConfiguratorFieldItem(subPart.Name, fieldInfo.DataField.Name, subField.Name, fieldInfo.DataField.NameOriginal, fieldInfo.PageName, subPart.Title, subField.Title, subField.IsTabStop))
                            End If
                        Next
                    Else
                        If fieldInfo.DataField.IsEnabled Then
                            ' Uses the configured title and the control's own IsTabStop, along
                            ' with the page and group names from the visible-field info.
                            FieldControls.Add(New FieldTabConfiguratorFieldItem(fieldInfo.DataField.Name, fieldInfo.DataField.NameOriginal, fieldInfo.PageName, fieldInfo.GroupName, fieldInfo.DataField.TitleConfigured, fieldInfo.DataField.IsTabStop))
                        End If
                    End If
                Next
                IsInitialized = True
            End If
        End Sub

        Public ReadOnly Property FieldControls As ObservableCollection(Of FieldTabConfiguratorFieldItem)
            Get
                Return _fieldControls
            End Get
        End Property

        Public Property SelectedItems As ObservableCollection(Of FieldTabConfiguratorFieldItem)
            Get
                ' Created on first read, so the selection methods and bindings never see Nothing
                ' from the getter.
                If _selectedItems Is Nothing Then
                    _selectedItems = New ObservableCollection(Of FieldTabConfiguratorFieldItem)
                End If
                Return _selectedItems
            End Get
            Set(ByVal value As ObservableCollection(Of FieldTabConfiguratorFieldItem))
                SetValue(_selectedItems, value, "SelectedItems")
            End Set
        End Property


        ''' <summary>
        ''' These header and search texts come from localized resources and stay fixed for the view
        ''' model's lifetime.
        ''' </summary>
        Public ReadOnly Property HeaderPageTitle As String
            Get
                Return My.Resources.Page
            End Get
        End Property

        Public ReadOnly Property HeaderGroupTitle As String
            Get
                Return My.Resources.Gruppe
            End Get
        End Property

        Public ReadOnly Property HeaderFieldTitle As String
            Get
                Return My.Resources.FieldName
            End Get
        End Property

        Public ReadOnly Property HeaderInternalFieldName As String
            Get
                Return My.Resources.HeaderInternalFieldName
            End Get
        End Property

        Public ReadOnly Property FieldTabConfiguratorSearchPanelNullText As String
            Get
                Return My.Resources.SearchPanelNullText
            End Get
        End Property

        Protected Overrides Function Validate(ByVal propertyName As String) As String
            ' Returning Nothing for every property means this view model never reports validation
            ' errors.
            Return Nothing
        End Function

        ''' <summary>
        ''' Appends to SelectedItems without clearing it first, so any items already selected stay
        ''' selected.
        ''' </summary>
        Public Sub SelectionToUI()
            For Each field In FieldControls
                If field.IsTabStop Then
                    SelectedItems.Add(field)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Each field's IsTabStop becomes True exactly when SelectedItems contains it, and False
        ''' otherwise. Selected items that are not in FieldControls are ignored.
        ''' </summary>
        Public Sub SelectionFromUI()
            For Each field In FieldControls
                field.IsTabStop = SelectedItems.Contains(field)
            Next
        End Sub

    End Class

End Namespace
