' Runs the dialog that edits the filter of one field in a part. The constructor stores its inputs
' and calls Initialize. The overrides here build a view model from the field, show a view bound to
' it inside a lightbox frame, and bind the OK and Cancel commands on that frame. On OK, the
' entered values are validated and written back into the field, with the lower bound first for a
' range filter, and then the part is updated. Cancel only closes, and F1 on the frame opens help.
Imports Renlarex.Shared.ControlCenter.Controller.Tools
Imports Renlarex.Shared.Presentation.Theme.Style.TextBoxes
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Utilities

Namespace [Shared].Dialogs.FilterConfiguration

	Friend Class FilterConfigurator
		Inherits ConfiguratorBase

        Private                     _model As FilterConfiguratorViewModel
        Private                     _view As FilterConfiguratorView
        Private                     _frameView As ConfigurationDialogFrameView

        Private                     _field As FieldElement
        Private                     _createNew As Boolean
        Private                     _defaultValueInvariant As String

		''' <summary>
		''' field must not be Nothing because the model setup, the heading and the OK handling all
		''' read it.
		''' </summary>
		Public Sub New(part As IPartControl, field As FieldElement, createNew As Boolean, defaultValueInvariant As String)
			MyBase.New(part, part.Host)
			If field Is Nothing Then
				Throw New ArgumentNullException("field")
			End If
			_field = field
			_createNew = createNew
			_defaultValueInvariant = defaultValueInvariant
			Initialize()
        End Sub

		Protected Overrides Sub InitializeModel()
			_model = New FilterConfiguratorViewModel()
			' The second argument tells the model whether the part's metadata defines a drilldown.
			_model.Initialize(_field, _part.Metadata.Drilldown IsNot Nothing, _createNew, _defaultValueInvariant)
		End Sub

		Protected Overrides Sub InitializeView()
			Dim heading = New System.Text.StringBuilder()
			heading.Append(My.Resources.Resources.FilterOn)
			heading.Append(" '")
			heading.Append(_field.Title)
			heading.Append("'")
			CreateView()
			' The heading is the FilterOn resource text followed by the field title in single
			' quotes.
			Me.CreateLightBox(heading.ToString(), _frameView)
		End Sub

		Private Sub CreateView()
			_view = New FilterConfiguratorView()
			_frameView = New ConfigurationDialogFrameView(_view)
			_view.DataContext = _model
			AddHandler _frameView.KeyDown, AddressOf OnKeyDown
        End Sub

        Protected Overrides Sub InitializeCommandBindings()
            ' Bindings attach to the frame, so nothing is bound until CreateView has created it.
            If _frameView Is Nothing Then Return

            _frameView.CommandBindings.Add(New System.Windows.Input.CommandBinding(DialogCommands.OkCommand, AddressOf OkCommand_Executed, AddressOf OkCommand_CanExecute))
            _frameView.CommandBindings.Add(New System.Windows.Input.CommandBinding(DialogCommands.CancelCommand, AddressOf CancelCommand_Executed, AddressOf CancelCommand_CanExecute))
        End Sub

        Public Sub OkCommand_Executed(sender As Object, e As System.Windows.Input.ExecutedRoutedEventArgs)
            HandleCloseOnTrue()
        End Sub

        Public Sub OkCommand_CanExecute(sender As Object, e As System.Windows.Input.CanExecuteRoutedEventArgs)
            e.CanExecute = True
        End Sub

        Public Sub CancelCommand_Executed(sender As Object, e As System.Windows.Input.ExecutedRoutedEventArgs)
            HandleCloseOnFalse()
        End Sub

        Public Sub CancelCommand_CanExecute(sender As Object, e As System.Windows.Input.CanExecuteRoutedEventArgs)
            e.CanExecute = True
        End Sub

		Private Sub OnKeyDown(sender As Object, e As System.Windows.Input.KeyEventArgs)
			If e.Key = System.Windows.Input.Key.F1 Then
				e.Handled = True
				' Marking the key handled stops F1 from reaching other handlers; the
				' "FilterConfig" help topic is then shown.
				_part.Host.ShowHelp("FilterConfig")
			End If
        End Sub

        Protected Overrides Sub HandleCloseOnTrue()
            If _model Is Nothing Then
                ' Without a model there is nothing to save, so the error is logged and the dialog
                ' closes.
                TraceLog.Logger.Error("Das Model ist null/Nothing.")
                CloseLightBox()
                Return
            End If

			' If any relevant box reports an error after validation, the method returns and the
			' dialog stays open.
			_model.ValidateAny("FilterValue1", "FilterValue2", "CalculationValue")
			If HasValidationErrors() Then
				Return
            End If

            If _model.HasChanges Then
                Dim headerValue As String

                With _field
                    .FilterType = _model.FilterOption
                    ' Each value is converted to the field's data type and back to a string before
                    ' it is stored; the calculation value uses CalculationDataType instead.
                    .FilterValue1 = Conversion.ToString(Conversion.Convert(_model.FilterValue1, _field.DataType, True), True)
                    .FilterValue2 = Conversion.ToString(Conversion.Convert(_model.FilterValue2, _field.DataType, True), True)
                    .CalculationValue = Conversion.ToString(Conversion.Convert(_model.CalculationValue, _field.CalculationDataType, True), True)
                    .IsFilterActive = True

                End With

                ' A range filter keeps the smaller bound in FilterValue1, so entering 10 and 5
                ' stores 5 and 10. The comparison uses the model's converted values, while the
                ' swap exchanges the strings already stored in the field.
                If _model.FilterOption = Enumerations.FilterType.LikeBetween AndAlso ObjectOperators.GreaterThen(Conversion.Convert(_model.FilterValue1, _field.DataType, True), Conversion.Convert(_model.FilterValue2, _field.DataType, True)) Then
                    headerValue = _field.FilterValue1
                    _field.FilterValue1 = _field.FilterValue2
                    _field.FilterValue2 = headerValue
                End If

                _part.Metadata.HasChanges = _model.HasChanges
            End If

			CloseLightBox()
			' UpdatePart receives the model's IsDirty, not HasChanges.
			UpdatePart(_model.IsDirty)
			' Set only on this path; the early returns above leave it unchanged.
			_okHandled = True
		End Sub

		Friend Overrides Function HasValidationErrors() As Boolean
			' Only the boxes used by the current option are checked. The first value is checked
			' for every option except Calculate, the second only for LikeBetween, and the
			' calculation value only for Calculate. The first box with an error gets focus.
			If _model.FilterOption <> Enumerations.FilterType.Calculate AndAlso CType(_view.TextBoxFilterValue1.GetValue(System.Windows.Controls.Validation.HasErrorProperty), Boolean) Then
				_view.TextBoxFilterValue1.Focus()
                Return True
			End If
			If _model.FilterOption = Enumerations.FilterType.LikeBetween AndAlso CType(_view.TextBoxFilterValue2.GetValue(System.Windows.Controls.Validation.HasErrorProperty), Boolean) Then
				_view.TextBoxFilterValue2.Focus()
                Return True
            End If
			If _model.FilterOption = Enumerations.FilterType.Calculate AndAlso CType(_view.TextBoxCalculationValue.GetValue(System.Windows.Controls.Validation.HasErrorProperty), Boolean) Then
				_view.TextBoxCalculationValue.Focus()
                Return True
            End If
			Return False
		End Function

		Friend Overrides Function CanUnload() As Boolean
			Return True
		End Function

		''' <summary>
		''' Closes without writing anything back to the field or the part metadata.
		''' </summary>
		Protected Overrides Sub HandleCloseOnFalse()
			CloseLightBox()
		End Sub
	End Class
End Namespace
