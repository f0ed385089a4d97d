' View model behind the field-finder popup. Built from a DataEditPartViewModel, it has that model
' create its field controls, reads the visible fields in display order and keeps only the enabled
' ones in Fields for the grid. CurrentItem holds the row the user lands on. Abort clears it to
' Nothing and Accept leaves it unchanged, so after the popup closes it holds either the chosen
' field or Nothing. GridWidth and CanConfigure pass through the part model's configuration flag
' for layout.
Imports Renlarex.Shared.Presentation.Infrastructure
Imports System.Collections.ObjectModel
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit.View
Imports Renlarex.Shared.ControlCenter.Controller.Shared

Namespace PartControls.DataEdit.Dialogs.Find

    Friend Class DataEditFindViewModel : Inherits ViewModelBase

        Private _DataEditVm As DataEditPartViewModel
        Private _Fields As ObservableCollection(Of DataFieldViewModel)
        Private _currentItem As DataFieldViewModel

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Only this constructor fills Fields. With the parameterless one, Fields stays Nothing and
        ''' DataEditVm is unset.
        ''' </summary>
        Public Sub New(ByVal dataEditVm As DataEditPartViewModel)
            Me.New()

            Me.DataEditVm = dataEditVm

            Initialize()
        End Sub

        Private Sub Initialize()
            Me.DataEditVm.EnsureAllFieldControlsAreCreated()

            Dim visibleOrderedFields = New List(Of VisibleOrderedFieldsInfo)

            ' GetVisibleOrderedFields fills the supplied list in place, and its order is kept in
            ' Fields.
            Me.DataEditVm.GetVisibleOrderedFields(visibleOrderedFields)

            Me.Fields = New ObservableCollection(Of DataFieldViewModel)

            For Each visibleOrderedField In visibleOrderedFields
                ' Disabled fields are left out, so they cannot be picked in the popup.
                If visibleOrderedField.DataField.IsEnabled Then
                    Me.Fields.Add(visibleOrderedField.DataField)
                End If
            Next

            Me.IsInitialized = True
        End Sub

        Public Property DataEditVm As DataEditPartViewModel
            Get
                Return _DataEditVm
            End Get
            Set(value As DataEditPartViewModel)
                _DataEditVm = value
            End Set
        End Property

        Public Property Fields As ObservableCollection(Of DataFieldViewModel)
            Get
                Return _Fields
            End Get
            Set(value As ObservableCollection(Of DataFieldViewModel))
                _Fields = value
            End Set
        End Property

        Public Property CurrentItem As DataFieldViewModel
            Get
                Return _currentItem
            End Get
            Set(value As DataFieldViewModel)
                ' Goes through the base SetValue with the property name, while DataEditVm and
                ' Fields assign their fields directly.
                SetValue(Of DataFieldViewModel)(_currentItem, value, "CurrentItem")
            End Set
        End Property

        Public ReadOnly Property GridWidth As Double
            Get
                ' This is 320 when configuration is not allowed and 470 when CanConfigure is True.
                Return 320 + If(DataEditVm.CanConfigure, 150, 0)
            End Get
        End Property

        Public ReadOnly Property CanConfigure As Boolean
            Get
                Return DataEditVm.CanConfigure
            End Get
        End Property

        Public Sub Accept()

        End Sub

        Public Sub Abort()
            CurrentItem = Nothing
        End Sub
    End Class
End Namespace
