' Keeps the ordered list of buttons for one button bar, either the primary bar or the other one,
' and turns every accepted button's click into a single ContextMenuFunctionClick event. AddButton
' filters each button by its primary flag and drops duplicate OtherButtons entries. It then
' records the button's position and also lists it as dynamic when its active state depends on
' activation, function or field. AddSubButton hangs sub buttons under an already added button, so
' the parent must be added first. The two HasChanged checks compare incoming state with the stored
' parent state without storing it.
Imports System.ComponentModel
Imports Renlarex.Shared.Presentation.Infrastructure

Namespace [Shared].Controls.ButtonBar2

    Friend Class ButtonBarViewModel
        Inherits ViewModelBase

        ''' <summary>
        ''' Raised for clicks on both top-level buttons and sub buttons.
        ''' </summary>
        Public Event ContextMenuFunctionClick(button As Button)
        Private _buttons As List(Of Button)
        Private _dynamicButtons As List(Of Button)

        Public ReadOnly Property Buttons As List(Of Button)
            Get
                Return Me._buttons
            End Get
        End Property

        Public ReadOnly Property DynamicButtons As List(Of Button)
            Get
                Return Me._dynamicButtons
            End Get
        End Property

        Private _parentHasData As Boolean

        Public Property ParentHasData As Boolean
            Get
                Return Me._parentHasData
            End Get
            Set
                Me.SetValue(_parentHasData, Value, "ParentHasData")
            End Set
        End Property

        Private _parentSelectionState As ContextMenuManager.SelectionUnit = ContextMenuManager.SelectionUnit.None

        Public Property ParentSelectionState As ContextMenuManager.SelectionUnit
            Get
                Return Me._parentSelectionState
            End Get
            Set
                Me.SetValue(_parentSelectionState, Value, "ParentSelectionState")
            End Set
        End Property

        Private _parentViewModel As Object

        Public Property ParentViewModel As Object
            Get
                Return Me._parentViewModel
            End Get
            Set
                Me.SetValue(_parentViewModel, Value, "ParentViewModel")
            End Set
        End Property

        Private _mDEEViewModel As DataFieldMultiEdit.DataFieldMultiEditViewModel = Nothing

        Public Property MDEEViewModel As DataFieldMultiEdit.DataFieldMultiEditViewModel
            Get
                Return Me._mDEEViewModel
            End Get
            Set(value As DataFieldMultiEdit.DataFieldMultiEditViewModel)
                Me.SetValue(_mDEEViewModel, value, "MDEEViewModel")
            End Set
        End Property

        Private ReadOnly _isPrimaryButtonBar As Boolean

        Friend Sub New(Optional isPrimary As Boolean = False)
            Me._isPrimaryButtonBar = isPrimary
            Me.Clear()
        End Sub

        ''' <summary>
        ''' Replaces both lists with new instances rather than emptying them, so list references
        ''' taken earlier keep their old contents.
        ''' </summary>
        Public Sub Clear()
            Me._buttons = New List(Of Button)()
            Me._dynamicButtons = New List(Of Button)()
        End Sub

        Public Sub AddButton(button As Button)
            ' A Nothing entry is kept as a placeholder and skips the primary filter, so it lands
            ' in either kind of bar.
            If button Is Nothing Then
                Me.Buttons.Add(Nothing)
                Return
            End If


            ' Buttons whose IsPrimary differs from this bar's flag are silently ignored, so the
            ' same source list can feed a primary and a secondary bar.
            If Not Me._isPrimaryButtonBar = button.IsPrimary Then
                Return
            End If

            ' For OtherButtons only, the first button with a given qualified name wins, compared
            ' without regard to case. Later ones are dropped, while other function types may
            ' repeat.
            If button.Func.Type = Renlarex.Shared.RealTimeData.Common.Enumerations.FunctionBehavior.OtherButtons Then
                Dim qualifiedName = button.QualifiedName
                Dim buttonsWithSameQualifiedName = Me.Buttons.FindAll(
                    Function(parentbutton) parentbutton IsNot Nothing AndAlso String.Equals(qualifiedName, parentbutton.QualifiedName, StringComparison.InvariantCultureIgnoreCase))
                If buttonsWithSameQualifiedName.Count > 0 Then Return
            End If

            button.Parent = Me
            AddHandler button.Click, AddressOf OnButtonClick
            Me.Buttons.Add(button)
            ' Index counts placeholders too, e.g. after [A, Nothing] the next button gets Index 2.
            button.Index = Me.Buttons.Count - 1

            ' Or evaluates all three flags. Buttons with none of them set appear only in Buttons.
            If (button.NeedsExplicitActivation) Or (button.IsActiveDefinedByFunction) Or (button.IsActiveDefinedByField) Then
                Me._dynamicButtons.Add(button)
            End If
        End Sub

        'create a method to add a sub button:
        'use button.qualified name to find the right parent button and call a method 'add subbutton' on it
        Public Sub AddSubButton(subButton As Button, parent As String)
            ' Only the first added button whose qualified name matches (ignoring case) receives
            ' the sub button. With no match the sub button is dropped and no click handler is
            ' attached.
            Dim Buttons As List(Of Button) = Me.Buttons.FindAll(
                    Function(button) button IsNot Nothing AndAlso String.Equals(parent, button.QualifiedName, StringComparison.InvariantCultureIgnoreCase))
            If Buttons.Count > 0 Then
                If subButton Is Nothing Then
                    Buttons(0).SubButtons.Add(Nothing)
                Else
                    If Buttons.Count > 0 Then
                        AddHandler subButton.Click, AddressOf OnButtonClick
                        ' A sub button shares its parent's Index, and its SubIndex is its position
                        ' among the parent's sub buttons, e.g. a third sub button gets 2. Its
                        ' Parent is the bar, not the parent button.
                        subButton.Index = Buttons(0).Index
                        subButton.SubIndex = Buttons(0).SubButtons.Count
                        subButton.Parent = Buttons(0).Parent
                        Buttons(0).SubButtons.Add(subButton)
                    End If
                End If
            End If

        End Sub


        Private Sub OnButtonClick(button As Button)
            RaiseEvent ContextMenuFunctionClick(button)
        End Sub

        Public Function SelectionHasChanged(value As ContextMenuManager.SelectionUnit) As Boolean
            ' True only when the value differs from the stored state and at least one button
            ' exists.
            Return (Not (value = Me.ParentSelectionState OrElse Me.Buttons Is Nothing OrElse Me.Buttons.Count <= 0))
        End Function

        Public Function DataStateHasChanged(value As Boolean) As Boolean
            Return (Not (value = Me.ParentHasData OrElse Me.Buttons Is Nothing OrElse Me.Buttons.Count <= 0))
        End Function

    End Class


End Namespace
