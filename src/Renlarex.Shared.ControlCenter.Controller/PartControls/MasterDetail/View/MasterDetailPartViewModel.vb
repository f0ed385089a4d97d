Imports Renlarex.Shared.ControlCenter.Controller.PartControls.MasterDetail.View
Imports System.ComponentModel
Imports System.Collections.ObjectModel
Namespace PartControls.MasterDetail.View
    Class PartsPerColumn
        Inherits Dictionary(Of Integer, List(Of IPartControl))
    End Class

    ''' <summary>
    ''' ViewModel für <see cref="MasterPartView"/>.
    ''' </summary>
    Public Class MasterDetailPartViewModel
        Inherits Presentation.Infrastructure.ViewModelBase
        ''' <summary>
        ''' Verweis auf das Part-Control.
        ''' </summary>
        Private WithEvents _presenter As MasterDetailPartControl

        ''' <summary>
        ''' Each command is created once here, so every command property returns the same instance
        ''' for the life of the view model.
        ''' </summary>
        Public Sub New(ByVal presenter As MasterDetailPartControl)
            _presenter = presenter
            _masterConfigCommand = New Presentation.Infrastructure.DelegateCommand(AddressOf OnMasterConfig)
            _masterRefreshCommand = New Presentation.Infrastructure.DelegateCommand(AddressOf OnMasterRefresh)
            _masterSwitchCommand = New Presentation.Infrastructure.DelegateCommand(AddressOf OnMasterSwitch)
            _showSelectionCommand = New Presentation.Infrastructure.DelegateCommand(AddressOf OnShowSelection)
            _closeInControlBoxCommand = New Presentation.Infrastructure.DelegateCommand(AddressOf OnCloseInControlBoxCommand)
            _maximizeInControlBoxCommand = New Presentation.Infrastructure.DelegateCommand(AddressOf OnMaximizeInControlBoxCommand)
            _minimizeInControlBoxCommand = New Presentation.Infrastructure.DelegateCommand(AddressOf OnMinimizeInControlBoxCommand)
        End Sub

        Dim _hasMaster As Boolean = False
        Dim _master As IPartControl = Nothing
        Dim _details As New ObservableCollection(Of IPartControl)
        Dim _masterConfigCommand As Presentation.Infrastructure.DelegateCommand
        Dim _showSelectionCommand As Presentation.Infrastructure.DelegateCommand
        Dim _masterRefreshCommand As Presentation.Infrastructure.DelegateCommand
        Dim _masterSwitchCommand As Presentation.Infrastructure.DelegateCommand
        Dim _minimizeInControlBoxCommand As Presentation.Infrastructure.DelegateCommand
        Dim _maximizeInControlBoxCommand As Presentation.Infrastructure.DelegateCommand
        Dim _closeInControlBoxCommand As Presentation.Infrastructure.DelegateCommand

        ''' <summary>
        ''' When the presenter's control-box visibility changes, both box flags are raised so the
        ''' master header and the detail headers re-read them together.
        ''' </summary>
        Private Sub _presenter_PropertyChanged(sender As Object, e As PropertyChangedEventArgs) Handles _presenter.PropertyChanged
            If e.PropertyName = "IsControlBoxVisible" Then
                OnPropertyChanged("IsControlBoxVisible")
                OnPropertyChanged("IsDetailsControlBoxVisible")
            End If
        End Sub

        ''' <summary>
        ''' Ermittelt, ob eine Konfiguration existiert oder nicht.
        ''' </summary>
        ''' <returns>Boolean</returns>
        Public ReadOnly Property HasConfig As Boolean
            Get
                ' False only when a master exists and there are no details. Example: master set
                ' with 0 details gives False; master set with 2 details gives True; no master at
                ' all gives True.
                If HasMaster And Details.Count = 0 Then
                    Return False
                Else
                    Return True
                End If
            End Get
        End Property
        ''' <summary>
        ''' Ermittelt, ob eine Master Konfiguration existiert oder nicht.
        ''' </summary>
        ''' <returns>Boolean</returns>
        Public Property HasMaster As Boolean
            Get
                Return _hasMaster
            End Get
            Set(value As Boolean)
                ' Notifies only on a real change, so repeated assignments from the Master setter
                ' raise no extra events.
                If _hasMaster <> value Then
                    _hasMaster = value
                    OnPropertyChanged("HasMaster")
                End If
            End Set
        End Property
        ''' <summary>
        ''' Liefert bzw. legt die Master Anzeige fest.
        ''' </summary>
        ''' <value>IPartControl</value>
        ''' <returns>IPartControl</returns>
        Public Property Master As IPartControl
            Get
                Return _master
            End Get
            Set(value As IPartControl)
                ' Raises "Master" on every assignment, even the same instance. It does not raise
                ' "MasterTitle"; call RefreshMasterTitle after changing the master.
                _master = value
                OnPropertyChanged("Master")
                ' Only a non-null value sets HasMaster. Assigning Nothing leaves HasMaster at its
                ' previous value, so it stays True once a master has been set.
                If value IsNot Nothing Then
                    HasMaster = True
                End If
            End Set
        End Property

        ''' <summary>
        ''' Liefert den Dateilbereichstitel des Master.
        ''' </summary>
        ''' <returns>String</returns>
        Public ReadOnly Property MasterTitle As String
            Get
                If Master IsNot Nothing Then
                    Return Master.Title
                End If

                ' With no master the header binding receives an empty title instead of Nothing.
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' Ermittelt, ob die ControlBox des Parts angezeigt werden soll oder nicht.
        ''' </summary>
        ''' <value>Boolean</value>
        ''' <returns>Boolean</returns>
        Public ReadOnly Property IsControlBoxVisible As Boolean
            Get
                ' Always False, so the close, maximize and minimize buttons bound to it in
                ' MasterPartView stay collapsed.
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Ermittelt, ob die ControlBox des Parts angezeigt werden soll oder nicht.
        ''' </summary>
        ''' <value>Boolean</value>
        ''' <returns>Boolean</returns>
        Public ReadOnly Property IsDetailsControlBoxVisible As Boolean
            Get
                ' Always False, whatever the presenter reports.
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Aktualisiert die Titelanzeige.
        ''' </summary>
        Public Sub RefreshMasterTitle()
            OnPropertyChanged("MasterTitle")
        End Sub

        ''' <summary>
        ''' Liefert die Detailanzeigen.
        ''' </summary>
        ''' <value>ObservableCollection (Of IPartControl)</value>
        ''' <returns>ObservableCollection (Of IPartControl)</returns>
        Public Property Details As ObservableCollection(Of IPartControl)
            Get
                Return _details
            End Get
            Set(value As ObservableCollection(Of IPartControl))
                ' Replacing the collection raises no change notification. Bindings follow only
                ' additions and removals on the instance they already hold.
                _details = value
            End Set
        End Property

        ''' <summary>
        ''' Liefert einen Befehl zum Konfigurieren der Master Anzeige.
        ''' </summary>
        Public ReadOnly Property MasterConfigCommand As Windows.Input.ICommand
            Get
                Return _masterConfigCommand
            End Get
        End Property

        ''' <summary>
        ''' Liefert einen Befehl zum Aufruf der Selectionview.
        ''' </summary>
        Public ReadOnly Property ShowSelectionCommand As Windows.Input.ICommand
            Get
                Return _showSelectionCommand
            End Get
        End Property

        ''' <summary>
        ''' Liefert einen Befehl zum Aktualisieren der Master Anzeige.
        ''' </summary>
        Public ReadOnly Property MasterRefreshCommand As Windows.Input.ICommand
            Get
                Return _masterRefreshCommand
            End Get
        End Property


        ''' <summary>
        ''' Liefert einen Befehl zum Umschalten der Master Anzeige.
        ''' </summary>
        Public ReadOnly Property MasterSwitchCommand As Windows.Input.ICommand
            Get
                Return _masterSwitchCommand
            End Get
        End Property

        ''' <summary>
        ''' Liefert Zugriff auf den Minimieren-Befehl.
        ''' </summary>
        ''' <value>ICommand</value>
        ''' <returns>ICommand</returns>
        Public ReadOnly Property MinimizeInControlBoxCommand As Presentation.Infrastructure.DelegateCommand
            Get
                Return _minimizeInControlBoxCommand
            End Get
        End Property

        ''' <summary>
        ''' Liefert Zugriff auf den Maximieren-Befehl.
        ''' </summary>
        ''' <value>ICommand</value>
        ''' <returns>ICommand</returns>
        Public ReadOnly Property MaximizeInControlBoxCommand As Presentation.Infrastructure.DelegateCommand
            Get
                Return _maximizeInControlBoxCommand
            End Get
        End Property

        ''' <summary>
        ''' Liefert Zugriff auf den Schließen-Befehl.
        ''' </summary>
        ''' <value>ICommand</value>
        ''' <returns>ICommand</returns>
        Public ReadOnly Property CloseInControlBoxCommand As Presentation.Infrastructure.DelegateCommand
            Get
                Return _closeInControlBoxCommand
            End Get
        End Property

        ''' <summary>
        ''' Konfiguriert die Master Anzeige und öffnet diese im Editmodus.
        ''' </summary>
        ''' <param name="parameter">Object</param>
        Private Sub OnMasterConfig(parameter As Object)
            If Master IsNot Nothing Then
                Master.OpenProperties()
            End If
        End Sub

        ''' <summary>
        ''' Aktualisiert die Master Anzeige.
        ''' </summary>
        ''' <param name="parameter">Object</param>
        Private Sub OnMasterRefresh(parameter As Object)
            If Master IsNot Nothing Then
                ' The arguments are passed to IPartControl.Update exactly as given here.
                Master.Update(True, False)
            End If
        End Sub

        ''' <summary>
        ''' Schaltet zwischen Graphik / Tabelle um.
        ''' </summary>
        ''' <param name="parameter">Object</param>
        Private Sub OnMasterSwitch(parameter As Object)
            If Master IsNot Nothing Then
                ' Does nothing without a master. CanSwitchView then reports False.
                Master.SwitchView()
            End If
        End Sub

        ''' <summary>
        ''' Ermittelt, ob ViewSwitching möglich ist
        ''' </summary>
        Public ReadOnly Property CanSwitchView() As Boolean
            Get
                ' With no master the getter falls through and returns False, the Boolean default.
                If Master IsNot Nothing Then
                    Return Master.CanSwitchView
                End If
            End Get
        End Property

        ''' <summary>
        ''' Schließt die Anzeige innerhalb der Kleinen ControlBox.
        ''' </summary>
        Private Sub OnCloseInControlBoxCommand(parameter As Object)
            ' The three control-box commands forward straight to the presenter. No master is
            ' needed for them.
            _presenter.CloseDialog()
        End Sub

        ''' <summary>
        ''' Maximiert die Anzeige innerhalb der Kleinen ControlBox.
        ''' </summary>
        Private Sub OnMaximizeInControlBoxCommand(parameter As Object)
            _presenter.MaximizeDialog()
        End Sub

        ''' <summary>
        ''' Minimiert die Anzeige innerhalb der Kleinen ControlBox.
        ''' </summary>
        Private Sub OnMinimizeInControlBoxCommand(parameter As Object)
            _presenter.MinimizeDialog()
        End Sub

        ''' <summary>
        ''' Ermittelt, ob eine Selection aufgerufen werden kann.
        ''' </summary>
        Public ReadOnly Property CanShowSelection As Boolean
            Get
                ' False when the presenter has no metadata, through the Boolean default, or when
                ' the metadata has no SelectionPart.
                If _presenter.MyMetadata IsNot Nothing Then
                    Return _presenter.MyMetadata.SelectionPart IsNot Nothing
                End If
            End Get
        End Property


        ''' <summary>
        ''' Zeigt die FilterDialog der Selection an.
        ''' </summary>
        Private Sub OnShowSelection(ByVal parameter As Object)
            _presenter.ShowSelectionDialog()
        End Sub


        ''' <summary>
        ''' Speichert die Konfiguration aller IPartControls der ViewModels.
        ''' </summary>
        Public Sub Save()
            ' The master is saved before the details, and the details are saved in collection
            ' order.
            If Master IsNot Nothing Then
                Master.SaveConfiguration()
            End If

            If Details IsNot Nothing Then
                For Each part In Details
                    part.SaveConfiguration()
                Next
            End If
        End Sub
    End Class

End Namespace
