' Runs the dialog that edits the traffic-light settings of one field of a part, with
' BeforeUpdatePartEventArgs carrying that field and a Cancel flag to subscribers. The constructor
' stores the field and calls Initialize from the base class, which invokes the overrides here to
' build the view-model, the view and its command bindings. On OK, the model's values are converted
' to the field's data types and written back into the field. The lightbox is then closed and
' BeforeUpdatePart is raised, so a subscriber can stop the part refresh that would follow.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Text
Imports Renlarex.Core.Data
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Dialogs
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Dialogs.HyperlinkConfiguration
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Dialogs.TimePeriods
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Parts
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.RealTimeData.Common.Utilities
Imports Renlarex.Shared.Wpf.DragDock
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Namespace [Shared].Dialogs.TrafficLightConfiguration

    ''' <summary>
    ''' BeforeUpdatePartEventArgs ist der Parameter für das Ereignis BeforeUpdatePart
    ''' </summary>
    Friend Class BeforeUpdatePartEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' Das Field, dem die Ampel zugeordnet ist
        ''' </summary>
        Private ReadOnly _field As FieldElement

        ''' <summary>
        ''' Gibt an, ob die Aktion abgebrochen werden soll
        ''' </summary>
        Private _cancel As Boolean

        ''' <summary>
        ''' Konstructor
        ''' </summary>
        Public Sub New(ByVal field As FieldElement)
            _field = field
        End Sub

        ''' <summary>
        ''' Liefert das Field, dem die Ampel zugeordnet ist
        ''' </summary>
        Public ReadOnly Property Field() As FieldElement
            Get
                Return _field
            End Get
        End Property

        ''' <summary>
        ''' Handlers set this to True to skip UpdatePart after OK; it starts as False, so the update
        ''' runs unless a handler objects.
        ''' </summary>
        Public Property Cancel() As Boolean
            Get
                Return _cancel
            End Get
            Set(value As Boolean)
                _cancel = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Konfigurator für Ampeln
    ''' </summary>
    Friend Class TrafficLightConfigurator
        Inherits ConfiguratorBase

        ''' <summary>
        ''' Wird ausgelöst, bevor ein Part aktualisiert/hergestellt wird (Neu erstellt oder aktualisiert)
        ''' </summary>
        Public Event BeforeUpdatePart As EventHandler(Of BeforeUpdatePartEventArgs)

        ''' <summary>
        ''' Das Field, dem die Ampel zugeordnet sind
        ''' </summary>
        Private ReadOnly _field As FieldElement

        ''' <summary>
        ''' Das View-Model
        ''' </summary>
        Private _model As TrafficLightConfiguratorViewModel

        ''' <summary>
        ''' Die View
        ''' </summary>
        Private _view As TrafficLightConfiguratorView

        ''' <summary>
        ''' Das View, in dem die View gehostet wird
        ''' </summary>
        Private _frameView As ConfigurationDialogFrameView

        ''' <summary>
        ''' Konstruktor
        ''' </summary>
        Public Sub New(ByVal part As IPartControl, ByVal [field] As FieldElement)
            ' The part must not be Nothing, because part.Host is read here before any check.
            MyBase.New(part, part.Host)

            ' The field must be set before Initialize, because InitializeModel and InitializeView
            ' both read _field.
            If [field] Is Nothing Then Throw New ArgumentNullException("field")
            _field = [field]
            Initialize()
        End Sub

        ''' <summary>
        ''' Initialisiert das Model
        ''' </summary>
        Protected Overrides Sub InitializeModel()
            _model = New TrafficLightConfiguratorViewModel
            ' The model must exist before InitializeView, which uses it as the view's DataContext.
            _model.Initialize(_field, True)
        End Sub

        ''' <summary>
        ''' Initialisiert die View
        ''' </summary>
        Protected Overrides Sub InitializeView()
            ' The title is the resource text followed by the field title in single quotes, e.g. a
            ' field titled Sales gives "<TrafficLightOn text> 'Sales'".
            Dim title = New StringBuilder()
            title.Append(My.Resources.TrafficLightOn)
            title.Append(" '")
            title.Append(_field.Title)
            title.Append("'")

            ' CreateView must run first, because CreateLightBox hosts the _frameView that it
            ' creates.
            CreateView()
            CreateLightBox(title.ToString(), _frameView)
        End Sub

        Private Sub CreateView()
            _view = New TrafficLightConfiguratorView()
            _frameView = New ConfigurationDialogFrameView(_view)
            _view.DataContext = _model
            AddHandler _frameView.KeyDown, AddressOf OnKeyDown
        End Sub

        ''' <summary>
        ''' Initialisiert die CommandBindings
        ''' </summary>
        Protected Overrides Sub InitializeCommandBindings()
            ' If no frame view was created, no OK or Cancel bindings are added.
            If _frameView Is Nothing Then Return
            _frameView.CommandBindings.Add(New CommandBinding(DialogCommands.OkCommand, AddressOf OkCommand_Executed, AddressOf OkCommand_CanExecute))
            _frameView.CommandBindings.Add(New CommandBinding(DialogCommands.CancelCommand, AddressOf CancelCommand_Executed, AddressOf CancelCommand_CanExecute))
        End Sub

        Public Sub OkCommand_Executed(sender As Object, e As ExecutedRoutedEventArgs)
            HandleCloseOnTrue()
        End Sub
        Public Sub OkCommand_CanExecute(sender As Object, e As CanExecuteRoutedEventArgs)
            ' OK is always enabled, and validation is done when it executes instead.
            e.CanExecute = True
        End Sub

        Public Sub CancelCommand_Executed(sender As Object, e As ExecutedRoutedEventArgs)
            HandleCloseOnFalse()
        End Sub
        Public Sub CancelCommand_CanExecute(sender As Object, e As CanExecuteRoutedEventArgs)
            e.CanExecute = True
        End Sub

        Private Sub OnKeyDown(sender As Object, e As KeyEventArgs)
            ' Marking F1 as handled stops it from travelling further before the help topic is
            ' opened.
            If e.Key = Key.F1 Then
                e.Handled = True
                _part.Host.ShowHelp("TrafficLightConfig")
            End If
        End Sub

        ''' <summary>
        ''' Beendet den Dialog mit OK
        ''' </summary>
        Protected Overrides Sub HandleCloseOnTrue()
            ' Without a model there is nothing to save, so the dialog is closed and no update is
            ' raised.
            If _model Is Nothing Then
                TraceLog.Logger.Error("Das Model ist null/Nothing.")
                CloseLightBox()
                Return
            End If

            ' Input errors only block OK when a light type other than None is chosen, so switching
            ' the light off saves even if a text box is invalid.
            If Not _model.TrafficLightOption = TrafficLightType.None AndAlso HasValidationErrors() Then Return

            ' A False result may be followed later by a second call from the message box handler
            ' in CheckExistingTrafficLightAsCellBackground.
            If Not CheckExistingTrafficLightAsCellBackground() Then
                Return
            End If

            ' The limits are converted to the field's own DataType. Each parameter is converted to
            ' its own parameter data type and then stored as a string.
            If _model.HasChanges Then
                With _field
                    .TrafficLight = _model.TrafficLightOption
                    .TrafficLightLimitGreen = Conversion.Convert(_model.LimitGreen, _field.DataType, True)
                    .IsTrafficLightLimitGreenInclusive = _model.LimitGreenInclusive
                    .TrafficLightLimitYellow = Conversion.Convert(_model.LimitYellow, _field.DataType, True)
                    .IsTrafficLightLimitYellowInclusive = _model.LimitYellowInclusive
                    .TrafficLightParameter1Value = Conversion.ToString(Conversion.Convert(_model.ParameterValue, _field.TrafficLightParameter1DataType, True), False)
                    .TrafficLightParameter2Value = Conversion.ToString(Conversion.Convert(_model.Parameter2Value, _field.TrafficLightParameter2DataType, True), False)
                    ' The valuation is only overwritten when the field is already valuated, so a
                    ' NotValuated field stays that way.
                    If Not _field.TrafficLightValuation = TrafficLightValuation.NotValuated Then
                        ' invert TrafficLightValuation
                        .TrafficLightValuation = If(_model.InvertTrafficLightTendency, TrafficLightValuation.Negative, TrafficLightValuation.Positive)
                    End If
                End With

                _part.Metadata.HasChanges = _model.HasChanges
            End If

            ' The lightbox is closed even when nothing changed, and this happens before
            ' subscribers are notified.
            CloseLightBox()

            ' add event trigger for refresh ColumnsLayout from Parttype ListPart
            Dim args = New BeforeUpdatePartEventArgs(_field)
            RaiseEvent BeforeUpdatePart(Me, args)
            ' UpdatePart receives the model's IsDirty flag, which is read separately from
            ' HasChanges.
            If Not args.Cancel Then UpdatePart(_model.IsDirty)

            ' This flag is only set at the end of a complete OK path, so the early returns above
            ' leave it unchanged.
            _okHandled = True
        End Sub

        ''' <summary>
        ''' Prüft, ob die für die Zelle benötigt wird
        ''' </summary>
        Private Function CheckExistingTrafficLightAsCellBackground() As Boolean
            ' Only one field of the list part may use the cell background. The CType cast requires
            ' Metadata to be a ListPart.
            If _model.TrafficLightOption = TrafficLightType.CellBackGround Then

                Dim field As ListPartField = Nothing
                For Each f As ListPartField In CType(_part.Metadata, ListPart).Fields
                    ' The field being edited is skipped by an exact name comparison, and the first
                    ' other field found using the cell background ends the search.
                    If Not String.Equals(f.Name, _field.Name) Then
                        If f.TrafficLight = TrafficLightType.CellBackGround Then
                            field = f
                            Exit For
                        End If
                    End If
                Next

                If field IsNot Nothing Then
                    Dim message As String = String.Format(CultureInfo.InvariantCulture, My.Resources.DeactivateTrafficLightAsCellbackground, field.Title)
                    Dim messageBoxViewModel As CustomMessageBoxViewModel = _part.Host.ShowCustomMessageBox(_view, message, MessageType.JaNeinStop, field.Title, My.Resources.Yes, My.Resources.No, False, True, False, Nothing)
                    ' The dialog stays open while the question is shown. Button1 (Yes) clears the
                    ' other field's light and calls HandleCloseOnTrue again, and that call now
                    ' passes this check. Any other answer only closes the message box.
                    AddHandler messageBoxViewModel.StateChanged, Sub(o, e)
                                                                     If e.State = StateChangedEventArgs.CustomMessageBoxState.Button1 Then
                                                                         field.TrafficLight = TrafficLightType.None
                                                                         HandleCloseOnTrue()
                                                                     End If
                                                                     messageBoxViewModel.Close()
                                                                 End Sub
                    ' Returning False stops the current OK, because saving is left to the message
                    ' box handler.
                    Return False
                End If

            End If
            Return True
        End Function

        ''' <summary>
        ''' Prüft, ob Validierungsfehler vorhanden sind; fokussiert das fehlerhafte Control
        ''' </summary>
        ''' <returns>true, wenn Fehler vorhanden sind, ansonsten false</returns>
        Friend Overrides Function HasValidationErrors() As Boolean
            ' The text boxes are checked in a fixed order (green limit, yellow limit, parameter,
            ' parameter 2). The first one with a WPF validation error gets focus, and hidden boxes
            ' are ignored.
            If _model.IsLimitsVisible Then
                If CBool(_view.TextBoxLimitGreen.GetValue(System.Windows.Controls.Validation.HasErrorProperty)) Then
                    _view.TextBoxLimitGreen.Focus()
                    Return True
                End If
                If CBool(_view.TextBoxLimitYellow.GetValue(System.Windows.Controls.Validation.HasErrorProperty)) Then
                    _view.TextBoxLimitYellow.Focus()
                    Return True
                End If
            End If
            If _model.IsParametersVisible Then
                If _model.IsParameterVisible AndAlso CBool(_view.TextBoxParameter.GetValue(System.Windows.Controls.Validation.HasErrorProperty)) Then
                    _view.TextBoxParameter.Focus()
                    Return True
                End If
                If _model.IsParameter2Visible AndAlso CBool(_view.TextBoxParameter2.GetValue(System.Windows.Controls.Validation.HasErrorProperty)) Then
                    _view.TextBoxParameter2.Focus()
                    Return True
                End If
            End If
            Return False
        End Function

        ''' <summary>
        ''' Unloading is never refused.
        ''' </summary>
        Friend Overrides Function CanUnload() As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Beendet den Dialog mit Cancel
        ''' </summary>
        Protected Overrides Sub HandleCloseOnFalse()
            ' Cancel only closes the dialog, and the field keeps its old values because only
            ' HandleCloseOnTrue writes to it.
            CloseLightBox()
        End Sub

    End Class

End Namespace
