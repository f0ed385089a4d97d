' Editable data field control whose view model is its DataContext. Assigning a view model moves
' the DataFieldToView and InsertText subscriptions onto the new instance. Those events then drive
' focus, committing the editor binding, reading uncommitted text and inserting text. Each of these
' finds the templated editor named PART_Editor in the visual tree, so they work only once the
' template is applied. The nested selector picks a button editor or a plain text editor from the
' view model.
Imports System.Windows.Threading
Imports Renlarex.[Shared].RealTimeData.Common
Imports Renlarex.[Shared].ControlCenter.Controller.Tools
Imports Renlarex.Core.Logging
Imports System.Windows
Imports DevExpress.Xpf.Editors
Imports System.Windows.Controls


Namespace [Shared].Controls
Partial Friend Class DataFieldTextBox
    Implements IDataFieldControlCommon

    ''' <summary>
    ''' Height taken from the first view model whose GridDefaultHeight exceeds 30. A value below 0.1
    ''' means none has been taken yet, and later view models never replace it.
    ''' </summary>
    Private _initialGridDefaultHeight As Double = 0.0

    Public Shared ReadOnly TextProperty As DependencyProperty = DependencyProperty.Register("Text", GetType(String), GetType(DataFieldTextBox), New FrameworkPropertyMetadata("", FrameworkPropertyMetadataOptions.BindsTwoWayByDefault))

    Public Sub SetViewModel(vm As DataFieldViewModel, registerPropertyChanged As Boolean) Implements IDataFieldControlCommon.SetViewModel
        SetViewModel(vm)
    End Sub

    Public Sub SetViewModel(vm As DataFieldViewModel) Implements IDataFieldControlCommon.SetViewModel
        ViewModel = TryCast(vm, DataFieldTextBoxViewModel)
        ' The ViewModel setter runs first and may capture the height, which is then restored. For
        ' example, a first view model of 45 and a later one of 60 both yield a height of 45.
        If _initialGridDefaultHeight > 30.0 Then
            Me.Height = _initialGridDefaultHeight
        End If
    End Sub

    Public Function GetViewModel() As DataFieldViewModel Implements IDataFieldControlCommon.GetViewModel
        Return ViewModel
    End Function

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.ContentTemplateSelector = TryCast(Me.Resources("TextEditTemplateSelector"), InputControlContentTemplateSelector)
    End Sub

    Public Property Text() As String
        Get
            Return Me.ViewModel.Value
        End Get
        Set(value As String)
            Me.ViewModel.Value = value
        End Set
    End Property

    Property ViewModel() As DataFieldTextBoxViewModel
        Get
            Return DirectCast(Me.DataContext, DataFieldTextBoxViewModel)
        End Get
        Set(value As DataFieldTextBoxViewModel)
            ' Handlers are detached from the previous view model so it no longer drives this
            ' control after replacement.
            Dim oldValue = TryCast(Me.DataContext, DataFieldTextBoxViewModel)
            If oldValue IsNot Nothing Then
                RemoveHandler oldValue.DataFieldToViewEvent, AddressOf OnDataFieldToView
                RemoveHandler oldValue.InsertText, AddressOf OnInsertText
            End If
            Me.DataContext = value

            'value is a Nothing-Object (e.g. replacement with existing layout and control already exists, with new ViewModel)
            If value IsNot Nothing Then

                If value.GridDefaultHeight > 30.0 AndAlso _initialGridDefaultHeight < 0.1 Then
                    _initialGridDefaultHeight = value.GridDefaultHeight
                End If

                'Events Setup 
                RemoveHandler value.DataFieldToViewEvent, AddressOf OnDataFieldToView
                RemoveHandler value.InsertText, AddressOf OnInsertText
                AddHandler value.DataFieldToViewEvent, AddressOf OnDataFieldToView
                AddHandler value.InsertText, AddressOf OnInsertText
            Else
                TraceLog.Logger.LogWarning("DataContext of DataFieldTextBox has been set to nothing.")
            End If

        End Set
    End Property

    Private Sub OnDataFieldToView(ByVal sender As Object, ByVal e As DataFieldToViewEventArgs)
        Select Case e.Type
            Case DataFieldToViewEnum.SetKeyboardFocus
                OnSetKeyboardFocus(sender, e.Cancel)
            Case DataFieldToViewEnum.UpdateSourceValue
                OnUpdateSourceValue(sender, New EventArgs())
            Case DataFieldToViewEnum.UncommittedValue
                OnUncommittedValue(sender, e.Value)
        End Select
        ' Marked handled for every type, including ones not matched above.
        e.Handled = True
    End Sub

    Private Sub OnSetKeyboardFocus(ByVal sender As Object, ByRef cancel As Boolean)
        ' Focus is deferred through the dispatcher at Input priority, so it runs after the current
        ' work and pending layout rather than at once.
        Me.Dispatcher.BeginInvoke(New Action(Sub()
                                                 UIHelper.SetFocusToPART_Editor(Me)
                                             End Sub), DispatcherPriority.Input)
        cancel = False
    End Sub

    Private Sub OnUpdateSourceValue(ByVal sender As Object, e As EventArgs)
        Dim tmpValue = UIHelper.FindVisualChildByName(Of UIElement)(Me, "PART_Editor")
        If Not tmpValue Is Nothing Then
            ' Pushes the editor's current EditValue into the bound source, committing text that
            ' was typed but not yet transferred.
            Dim bd As System.Windows.Data.BindingExpression = CType(tmpValue, FrameworkElement).GetBindingExpression(BaseEdit.EditValueProperty)
            bd.UpdateSource()
        End If
    End Sub

    Private Sub OnUncommittedValue(ByVal sender As Object, ByRef value As String)
        ' Now save the actual value in text-field
        Dim tmpValue = UIHelper.FindVisualChildByName(Of TextEdit)(Me, "PART_Editor")
        ' The display text is returned through the ByRef parameter, which writes it back to the
        ' event's Value.
        value = tmpValue.DisplayText
    End Sub

    ''' <summary>Inserts the given text into the field and also cares about Field boundaries</summary>
    ''' <param name="text">Text to be inserted</param>
    Private Sub OnInsertText(ByVal text As String, ByRef handled As Boolean)
        ' The first handler to run sets handled, so later subscribers skip the insert.
        If handled Then Return
        handled = True
        Dim editControl = UIHelper.FindVisualChildByName(Of TextEdit)(Me, "PART_Editor")
        If editControl.Text = String.Empty Then
            editControl.Text = text
        ElseIf editControl.SelectedText = String.Empty Then
            editControl.Text = editControl.Text.Insert(editControl.CaretIndex, text)
        Else
            Dim idx = editControl.SelectionStart
            editControl.Text = editControl.Text.Remove(idx, editControl.SelectedText.Length).Insert(idx, text)
        End If

        ' The caret moves to the end of the whole text, not to the end of the inserted part.
        If editControl.Text <> String.Empty Then
            editControl.CaretIndex = editControl.Text.Length
        End If
    End Sub

    Private Sub DataFieldTextBox_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        ' Unlike the text block, this requests keyboard focus once on first load when the view
        ' model asks for it.
        If Not ViewModel Is Nothing AndAlso ViewModel.HasFirstFocus AndAlso Not ViewModel.DoneFirstFocus Then
            OnSetKeyboardFocus(Me, False)
            ViewModel.DoneFirstFocus = True
        End If
    End Sub

End Class

Friend Class ContentTemplateSelector
    Inherits DataTemplateSelector

    Public Sub New()

    End Sub

    Public Property TextEditTemplate() As DataTemplate

    Public Property ButtonEditTemplate() As DataTemplate

    ''' <summary>
    ''' Items that are not text box view models keep the base selection; a non-empty function button
    ''' name selects the button editor template.
    ''' </summary>
    Public Overrides Function SelectTemplate(item As Object, container As DependencyObject) As DataTemplate
        Dim currentTemplate = MyBase.SelectTemplate(item, container)

        Dim vm = TryCast(item, DataFieldTextBoxViewModel)
        If Not vm Is Nothing Then
            If Not String.IsNullOrEmpty(vm.FunctionButtonFunctionName) Then
                currentTemplate = ButtonEditTemplate
            Else
                currentTemplate = TextEditTemplate
            End If
        End If

        Return currentTemplate
    End Function
End Class
End Namespace
