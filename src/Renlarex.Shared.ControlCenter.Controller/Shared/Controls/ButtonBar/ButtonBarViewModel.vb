' Keeps the list of model buttons for one button bar, together with the parent's data and
' selection state that those buttons read when computing whether they are enabled. AddButton links
' each button back to this view model and numbers it by list position. Clear replaces both lists,
' so indices restart at 0 for the next buttons added.
Imports System.Collections.Generic
Imports Renlarex.Shared.Presentation.Infrastructure

Namespace [Shared].Controls.ButtonBar
Friend Class ButtonBarViewModel
    Inherits ViewModelBase

#Region "Fields"
    Private _buttons As List(Of Button)
    Private _dynamicButtons As List(Of Button)
    Private _parentHasData As Boolean
    Private _parentSelectionState As ContextMenuManager.SelectionUnit = ContextMenuManager.SelectionUnit.None
#End Region

#Region "Constructor"
    Friend Sub New()
        Clear()
    End Sub
#End Region

#Region "Properties"
    ReadOnly Property Buttons As List(Of Button)
        Get
            Return _buttons
        End Get
    End Property
    ReadOnly Property DynamicButtons As List(Of Button)
        Get
            Return _dynamicButtons
        End Get
    End Property
    Property ParentHasData As Boolean
        Get
            Return _parentHasData
        End Get
        Set(value As Boolean)
            _parentHasData = value
        End Set
    End Property

    Property ParentSelectionState As ContextMenuManager.SelectionUnit
        Get
            Return _parentSelectionState
        End Get
        Set(value As ContextMenuManager.SelectionUnit)
            _parentSelectionState = value
        End Set
    End Property
#End Region

#Region "Functions"
    Public Function GetButtonname(ByVal button As System.Windows.Controls.Button) As String
        ' The control's Tag holds the index that AddButton assigned, so the result matches only
        ' while the list is unchanged since the controls were built.
        Return _buttons.Item(CType(button.Tag, Integer)).Name
    End Function
    Public Sub Clear()
        _buttons = New List(Of Button)
        _dynamicButtons = New List(Of Button)
    End Sub
    Public Sub AddButton(ByVal button As Button)
        button.Parent = Me
        _buttons.Add(button)
        ' Index equals the button's position in the list: the first button added after Clear gets
        ' 0, and the third gets 2. Buttons with field-, function- or explicit activation are also
        ' collected in the dynamic list.
        button.Index = _buttons.Count - 1
        If button.NeedsExplicitActivation Or button.IsActiveDefinedByFunction Or button.IsActiveDefinedByField Then
            _dynamicButtons.Add(button)
        End If
    End Sub

    Public Function SelectionHasChanged(ByVal value As ContextMenuManager.SelectionUnit) As Boolean
        ' Returns True only for a real change while buttons exist, so an empty bar never triggers
        ' a refresh.
        If value = _parentSelectionState OrElse _buttons Is Nothing OrElse _buttons.Count <= 0 Then
            Return False
        End If
        Return True
    End Function

    Public Function DataStateHasChanged(value As Boolean) As Boolean
        If value = _parentHasData OrElse _buttons Is Nothing OrElse _buttons.Count <= 0 Then
            Return False
        End If
        Return True
    End Function

#End Region


End Class
End Namespace
