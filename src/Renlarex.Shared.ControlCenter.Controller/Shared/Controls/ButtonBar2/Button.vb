' Models one button of a button bar, built either from a function definition or from an explicit
' name, position and title, and exposes a command that raises Click with the button itself.
' Whether it is enabled combines three checks: a manual flag, the data and selection state read
' from the parent view model, and the state of any sub-buttons. The parent must be assigned before
' data and selection can disable the button. Index and SubIndex start at -1 and appear in ToString
' only once they are set to a non-negative value.
Imports System.ComponentModel
Imports System.Windows.Media
Imports System.Windows.Input
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common

Namespace [Shared].Controls.ButtonBar2
    Friend Class Button
        ''' <summary>
        ''' Holds the manual part of enablement. Init sets it False when the function's activation
        ''' depends on a field, another function or explicit activation. Otherwise it stays at the
        ''' Boolean default of False until IsEnabledManual is set.
        ''' </summary>
        Private _isEnabledManual As Boolean
        Public Delegate Sub ClickEventHandler(button As Button)

        ''' <summary>
        ''' Leaves Command as Nothing and the manual flag False, so the button reports disabled and
        ''' cannot be triggered until these are set from outside.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' FunctionSetKeyValue is copied only when useFunctionSetKeyValue is True; otherwise it
        ''' stays Nothing.
        ''' </summary>
        Public Sub New(iconSourceIn As ImageSource, funcIn As [Function], useFunctionSetKeyValue As Boolean)
            Init(iconSourceIn, funcIn, useFunctionSetKeyValue)
        End Sub

        Public Sub New(iconSourceIn As ImageSource, funcIn As [Function])
            Init(iconSourceIn, funcIn, False)
        End Sub

        ''' <summary>
        ''' funcIn is dereferenced immediately, so it must not be Nothing.
        ''' </summary>
        Private Sub Init(iconSourceIn As ImageSource, funcIn As [Function], useFunctionSetKeyValue As Boolean)
            Me.IconSource = iconSourceIn
            Me.Name = funcIn.KeyValue
            If useFunctionSetKeyValue = True Then
                Me.FunctionSetKeyValue = (funcIn.FunctionSetKeyValue)
            End If
            Me.QualifiedName = funcIn.QualifiedName
            Me.Title = funcIn.Title
            Me.ButtonTitle = funcIn.TitleShort
            Me.DeactivationTooltip = funcIn.ActiveDefinedByFieldTooltipp
            Me.ButtonPosition = funcIn.ButtonPosition
            Me.ButtonTitle = funcIn.TitleShort
            Me.IconPath = funcIn.Icon
            Me.NeedsData = True
            Me.NeedsSelection = funcIn.NeedsSelection
            Me.IsMultiselectSupported = funcIn.IsMultiselectSupported
            Me.IsActiveInNewLines = funcIn.IsActiveInNewLines
            Me.Behavior = funcIn.Type
            Me.FunctionShortcut = funcIn.FunctionShortcut
            ' Container functions get no shortcut text, so InputGestureText keeps its String.Empty
            ' initializer.
            If funcIn.Type <> Enumerations.FunctionBehavior.Container Then
                Me.InputGestureText = Tools.UIHelper.GetShortcutText(funcIn.FunctionShortcut)
            End If
            ' Only FourEyes functions are marked as default.
            Me.IsDefault = funcIn.Type = Enumerations.FunctionBehavior.FourEyes
            ' A field-driven activation counts as present unless the value is empty or exactly
            ' "0", e.g. "0" gives False and "Status" gives True.
            Me.IsActiveDefinedByField = If(String.IsNullOrEmpty(funcIn.ActiveDefinedByField) OrElse funcIn.ActiveDefinedByField.Equals("0"), False, True)
            Me.IsActiveDefinedByFunction = Not String.IsNullOrEmpty(funcIn.ActivationDefinedByFunction)
            Me.NeedsExplicitActivation = funcIn.NeedsExplicitActivation
            Me.IsPrimary = funcIn.IsPrimaryButton
            Me.BeginGroup = funcIn.BeginGroup
            Me.Func = funcIn
            ' Any activation requirement starts the button manually disabled. For example,
            ' NeedsExplicitActivation = True keeps IsEnabled False until IsEnabledManual is set
            ' True.
            If (IsActiveDefinedByField Or IsActiveDefinedByFunction Or NeedsExplicitActivation) Then
                Me._isEnabledManual = False
            Else
                Me._isEnabledManual = True
            End If
            Me.Index = -1
            Me.SubIndex = -1
            Me.ButtonImportanceType = ButtonImportanceType.Normal
            Me.Command = New DelegateCommand(AddressOf OnCommand)
        End Sub

        ''' <summary>
        ''' This constructor does not touch the manual flag, so the button stays disabled until
        ''' IsEnabledManual is set True. With NeedsSelection False and multiselect allowed,
        ''' selection state never disables it; only a parent without data does, because NeedsData is
        ''' True.
        ''' </summary>
        Public Sub New(iconSourceIn As ImageSource, nameIn As String, positionIn As Integer, titleIn As String)
            Me.IconSource = iconSourceIn
            Me.Name = nameIn
            Me.ButtonPosition = positionIn
            Me.Title = titleIn
            Me.ButtonTitle = titleIn
            Me.NeedsData = True
            Me.NeedsSelection = False
            Me.IsMultiselectSupported = True
            Me.IsActiveInNewLines = False
            Me.Behavior = Enumerations.FunctionBehavior.None
            Me.FunctionShortcut = Enumerations.FunctionShortcut.None
            Me.IsDefault = False
            Me.Index = -1
            Me.SubIndex = -1
            Me.ButtonImportanceType = ButtonImportanceType.Normal
            Me.Command = New DelegateCommand(AddressOf OnCommand)
        End Sub

        ''' <summary>
        ''' The command parameter is ignored, and handlers receive this button rather than the
        ''' sender.
        ''' </summary>
        Public Sub OnCommand(sender As Object)
            RaiseEvent Click(Me)
        End Sub

        Friend Property Parent As ButtonBarViewModel

        Public Property Name As String

        Public Property QualifiedName As String

        Public Property FunctionSetKeyValue As String

        Public Property ButtonPosition As Integer

        Public Property ButtonImportanceType As ButtonImportanceType

        Public Property Title As String

        Public Property ButtonTitle As String

        Public Property DeactivationTooltip As String

        Public Property IconPath As String

        Public Property IconSource As ImageSource

        Public Property NeedsData As Boolean

        Public Property NeedsSelection As Boolean

        Public Property IsMultiselectSupported As Boolean

        Public Property IsActiveInNewLines As Boolean

        Public Property Behavior As Enumerations.FunctionBehavior

        Public Property IsDefault As Boolean

        Public Property FunctionShortcut As Enumerations.FunctionShortcut

        Public Property BeginGroup As Boolean

        Public Property IsPrimary As Boolean

        Public Property IsHidden As Boolean

        Public Property Tag As Object

        Public Property InputGestureText As String = String.Empty

        Public ReadOnly Property Tooltip() As String
            Get
                ' The deactivation text is shown only while the button is disabled; an enabled
                ' button, or one without that text, yields Nothing.
                If (Not IsEnabled And Not String.IsNullOrEmpty(DeactivationTooltip)) Then
                    Return DeactivationTooltip
                End If
                Return Nothing
            End Get
        End Property

        Public Property Func As [Function]
        Public Event Click As ClickEventHandler

        Public Property IsActiveDefinedByField As Boolean
        Public Property IsActiveDefinedByFunction As Boolean

        Public Property NeedsExplicitActivation As Boolean

        Public Property Index As Integer

        Public Property SubIndex As Integer

        Public ReadOnly Property IsEnabled As Boolean
            Get
                ' With no sub-buttons this check passes. With sub-buttons, at least one
                ' non-Nothing sub-button must be enabled, checked recursively. A list holding only
                ' Nothing entries therefore disables the button.
                Dim isEnabledSubbedButtons As Boolean = (Not (Me.SubButtons.Count > 0))
                For Each subButton In From x In Me.SubButtons Where x IsNot Nothing
                    If (subButton.IsEnabled) Then
                        isEnabledSubbedButtons = True
                    End If
                Next

                ' Buttons active in new lines skip the data and selection check entirely.
                If (Me.IsActiveInNewLines) Then
                    If Not Me.IsEnabledManual OrElse Not isEnabledSubbedButtons Then
                        Return False
                    End If
                Else
                    If Not Me.IsEnabledData OrElse Not Me.IsEnabledManual OrElse Not isEnabledSubbedButtons Then
                        Return False
                    End If
                End If
                Return True
            End Get
        End Property

        Public Property IsEnabledManual() As Boolean
            Get
                Return _isEnabledManual
            End Get
            Set(value As Boolean)
                _isEnabledManual = value
            End Set
        End Property

        Public ReadOnly Property IsEnabledData() As Boolean
            Get
                Dim result As Boolean = True
                ' Without a parent there is no data or selection state to check, so the data check
                ' passes.
                If Me.Parent Is Nothing Then
                    Return result
                End If

                ' The missing-data case is tested first and decides alone, so selection state
                ' matters only when the parent has data. A selection state outside the three
                ' handled values leaves the result True.
                If Not Parent.ParentHasData Then
                    result = Not Me.NeedsData
                ElseIf (Parent.ParentSelectionState = ContextMenuManager.SelectionUnit.None) Then
                    result = Not Me.NeedsSelection
                ElseIf (Parent.ParentSelectionState = ContextMenuManager.SelectionUnit.SingleSelection) Then
                    result = True
                ElseIf (Parent.ParentSelectionState = ContextMenuManager.SelectionUnit.MultiSelection) Then
                    result = Me.IsMultiselectSupported
                End If
                Return result
            End Get
        End Property

        Public Property SubButtons As List(Of Button) = New List(Of Button)

        Public Property Command As ICommand

        ''' <summary>
        ''' With Title "Save", Index 2 and SubIndex 1 the result is "Save (2.1)". A SubIndex is
        ''' ignored while Index is negative, so the text stays just "Save".
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim text As String = Me.Title
            If (Me.Index) >= 0 Then
                text = text & " (" & Me.Index.ToString
                If (Me.SubIndex) >= 0 Then
                    text = text & "." & Me.SubIndex.ToString()
                End If
                text = text & ")"
            End If
            Return text
        End Function
    End Class
End Namespace
