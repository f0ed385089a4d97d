' Edits the five page titles and the dimming flag of a HostSettings object in a dialog shown
' inside a ConfigurationLightBox. The constructor builds a view-model from the settings, binds a
' new view to it and attaches the OK and Cancel command bindings; Open then wraps that view in a
' lightbox. OK validates the five title boxes, writes the model's values back into the same
' HostSettings instance, raises SavePageConfig and closes the box, while Cancel only closes it.
' Whenever the lightbox reports Closed, DialogClosed is raised, after a save if the result was
' positive and OK had not already saved.
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Shared.LightBox
Imports System.Windows
Imports System.Windows.Input

Namespace ControlCenter.Dialogs.PageConfiguration

''' <summary>
''' Wizard um Seitenkonfiguration zu editieren.
''' </summary>
Public Class ControlCenterPageConfigurator
	Private _host As IHost

	Private _lightBox As ConfigurationLightBox
	Private _view As ControlCenterPageConfiguratorView
	Private _model As ControlCenterPageConfiguratorViewModel

	Private _pagesConfig As HostSettings

	''' <summary>
	''' Set to True once OK has saved and is not reset afterwards, so after that first OK the closed
	''' handler never saves again for this instance.
	''' </summary>
	Private _okHandled As Boolean

#Region "Events"

	Public Delegate Sub DialogClosedHandler(ByVal sender As Object, ByVal e As System.EventArgs)
	Public Delegate Sub SavePageConfigHandler(ByVal sender As Object, ByVal e As System.EventArgs)

	Public Event SavePageConfig As SavePageConfigHandler
	Public Event DialogClosed As DialogClosedHandler

#End Region

#Region "Construction"

	''' <summary>
	''' Only pagesConfig is checked for Nothing; host is stored unchecked, yet Open and the F1
	''' handler dereference it.
	''' </summary>
	Public Sub New(ByVal host As IHost, ByVal pagesConfig As HostSettings)
		If pagesConfig Is Nothing Then
			Throw New ArgumentNullException("pagesConfig")
		End If

		_host = host
		_pagesConfig = pagesConfig

		' The model must exist before the view, which takes it as DataContext, and the bindings
		' need the view, returning early if there is none.
		InitializeModel()
		InitializeView()
		InitializeCommandBindings()
	End Sub

	Private Sub InitializeModel()
		_model = New ControlCenterPageConfiguratorViewModel(_pagesConfig)
	End Sub

	Private Sub InitializeView()
		_view = New ControlCenterPageConfiguratorView()
        _view.DataContext = _model

		' F1
		AddHandler _view.KeyDown, AddressOf OnKeyDown
	End Sub

	Private Sub InitializeCommandBindings()
		If _view Is Nothing Then
			Return
		End If

		' Both commands can always execute, so the buttons stay enabled; invalid input is caught
		' in SaveAndClose instead.
		_view.CommandBindings.Add(New CommandBinding(DialogCommands.OkCommand, AddressOf OkCommand_Executed, AddressOf OkCommand_CanExecute))
		_view.CommandBindings.Add(New CommandBinding(DialogCommands.CancelCommand, AddressOf CancelCommand_Executed, AddressOf CancelCommand_CanExecute))
	End Sub

#End Region

#Region "ICommand"

	Public Sub OkCommand_Executed(ByVal sender As Object, ByVal e As ExecutedRoutedEventArgs)
		SaveAndClose()
	End Sub

	Public Sub OkCommand_CanExecute(ByVal sender As Object, ByVal e As CanExecuteRoutedEventArgs)
		e.CanExecute = True
	End Sub

	Public Sub CancelCommand_Executed(ByVal sender As Object, ByVal e As ExecutedRoutedEventArgs)
		CloseDialog()
	End Sub

	Public Sub CancelCommand_CanExecute(ByVal sender As Object, ByVal e As CanExecuteRoutedEventArgs)
		e.CanExecute = True
	End Sub

#End Region

#Region "F1"

	Private Sub OnKeyDown(ByVal sender As Object, ByVal e As Input.KeyEventArgs)
		If e.Key = Key.F1 Then
			e.Handled = True
			_host.ShowHelp("PageConfig")
		End If
	End Sub

#End Region

#Region "Public Interface"

	''' <summary>
	'''  Zeigt den Dialog im Parent an.
	''' </summary>
	''' <param name="parent">Parent für die Lightbox.</param>
	Public Sub Open(ByVal parent As UIElement)
		' Each call builds a new lightbox around the same view instance and subscribes to that
		' box's Closed event.
		_lightBox = New ConfigurationLightBox(_host.AppInfo, _view, My.Resources.ControlCenterPropertyTitle, Nothing, True)

		AddHandler _lightBox.Closed, AddressOf OnLightBoxClosed

		_lightBox.Open(parent)
	End Sub

#End Region

#Region "LightBox"

	Private Sub OnLightBoxClosed(ByVal sender As Object, ByVal e As LightBoxClosedEventArgs)
		' A positive result without a prior OK save triggers the save here; if validation fails at
		' that point nothing is saved, but DialogClosed is still raised below.
		If e.LightBoxResult AndAlso Not _okHandled Then
			SaveAndClose()
		End If

		NotifyDialogClosed()
	End Sub

#End Region

#Region "SavePageConfigData"

	''' <summary>
	''' Checks the boxes in order 1 to 5 and focuses only the first invalid one; with boxes 2 and 4
	''' invalid, box 2 gets focus and True is returned.
	''' </summary>
	Private Function HasValidationErrors() As Boolean
		If CBool(_view.TextBoxPage1.GetValue(Controls.Validation.HasErrorProperty)) Then
			_view.TextBoxPage1.Focus()
			Return True
		End If

		If CBool(_view.TextBoxPage2.GetValue(Controls.Validation.HasErrorProperty)) Then
			_view.TextBoxPage2.Focus()
			Return True
		End If

		If CBool(_view.TextBoxPage3.GetValue(Controls.Validation.HasErrorProperty)) Then
			_view.TextBoxPage3.Focus()
			Return True
		End If

		If CBool(_view.TextBoxPage4.GetValue(Controls.Validation.HasErrorProperty)) Then
			_view.TextBoxPage4.Focus()
			Return True
		End If

		If CBool(_view.TextBoxPage5.GetValue(Controls.Validation.HasErrorProperty)) Then
			_view.TextBoxPage5.Focus()
			Return True
		End If

		Return False
	End Function

	Public Sub SavePageConfigData()
		If _model Is Nothing Then
			TraceLog.Logger.Error("Das Model ist null/Nothing.")
			Return
		End If

		If _pagesConfig Is Nothing Then
			TraceLog.Logger.Error("Die Konfiguration ist null/Nothing.")
			Return
		End If

		' Without changes in the model nothing is written and SavePageConfig is not raised, even
		' though the dialog still closes.
		If _model.HasChanges Then
			' With no page list yet, five settings with Index 1 to 5 are created so that each of
			' the five lookups below has an entry to fill.
			If _pagesConfig.Pages Is Nothing Then
                _pagesConfig.Pages = New PageSettings()
                _pagesConfig.Pages.Add(New PageSetting() With {.Index = 1})
                _pagesConfig.Pages.Add(New PageSetting() With {.Index = 2})
                _pagesConfig.Pages.Add(New PageSetting() With {.Index = 3})
                _pagesConfig.Pages.Add(New PageSetting() With {.Index = 4})
                _pagesConfig.Pages.Add(New PageSetting() With {.Index = 5})
			End If
			
			_pagesConfig.Pages.GetItemEx(1).Title = _model.Page1
			_pagesConfig.Pages.GetItemEx(2).Title = _model.Page2
			_pagesConfig.Pages.GetItemEx(3).Title = _model.Page3
			_pagesConfig.Pages.GetItemEx(4).Title = _model.Page4
			_pagesConfig.Pages.GetItemEx(5).Title = _model.Page5
            _pagesConfig.UseDimming = _model.UseDimming
            ' The model's change flag is copied across so that listeners of SavePageConfig can
            ' read it from the configuration object itself.
            _pagesConfig.HasChanges = _model.HasChanges

            ' Raised only after the shared HostSettings instance has been updated in place.
            NotifySavePageConfig()
		End If		
	End Sub

	Private Sub SaveAndClose()
		' On errors the dialog stays open with the faulty box focused, and _okHandled stays False
		' so a later positive close can still save.
		If HasValidationErrors() Then
			Return
		End If

		SavePageConfigData()

		' Doppelt ausgelöstes Speichern verhindern, weil wir das Closing nicht abbrechen können.
		_okHandled = True

		CloseDialog()
	End Sub

	Private Sub CloseDialog()
		' Before Open no lightbox exists, so Cancel or OK then close nothing.
		If _lightBox IsNot Nothing Then
			_lightBox.Close()
		End If
    End Sub

    Private Sub NotifySavePageConfig()
        RaiseEvent SavePageConfig(Me, New System.EventArgs())
    End Sub

    Private Sub NotifyDialogClosed()
        RaiseEvent DialogClosed(Me, New System.EventArgs())
    End Sub

#End Region

End Class

End Namespace
