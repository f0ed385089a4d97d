' Backs a master/detail search part: it holds one master part control, a detail collection and a
' current detail, and the title, switch capability and command actions it exposes are all read
' through from the master. Every command and Save skip a part that is Nothing, so they are
' harmless before the master is assigned. Raising change for Master does not re-announce
' MasterTitle or CanSwitchView. Bound views see a new title only after RefreshMasterTitle is
' called.
Imports Renlarex.Shared.Presentation.Infrastructure

Namespace PartControls.DataSearch.View
  ''' <summary>
  ''' Stellt die View Model Klasse für Datensuche  dar
  ''' </summary>
  Public Class DataSearchPartViewModel
    Inherits ViewModelBase

    Public Sub New()
      MyBase.New()
    End Sub

#Region "Master"

    Private _master As IPartControl = Nothing
    ''' <summary>
    ''' Setting this raises change only for Master itself, so call RefreshMasterTitle afterwards if
    ''' the title binding must follow.
    ''' </summary>
    Public Property Master As IPartControl
      Get
        Return _master
      End Get
      Set(value As IPartControl)
        _master = value
        OnPropertyChanged("Master")
      End Set
    End Property

    ''' <summary>
    ''' Read from the master on every get and empty when no master is set. It has no notification of
    ''' its own, so it updates only through RefreshMasterTitle.
    ''' </summary>
    Public ReadOnly Property MasterTitle As String
      Get
        If Master IsNot Nothing Then
          Return _master.Title
        End If
        Return ""
      End Get
    End Property

    ''' <summary>
    ''' Call after the master is replaced or its title changes, so bindings re-read MasterTitle.
    ''' </summary>
    Public Sub RefreshMasterTitle()
      OnPropertyChanged("MasterTitle")
    End Sub

#End Region

#Region "Detail"

    Private _details As ObjectModel.ObservableCollection(Of IPartControl)

    ''' <summary>
    ''' Unlike Master and Detail, the setter raises no property change, so a replaced collection is
    ''' picked up only by bindings that read the property again.
    ''' </summary>
    Public Property Details As ObjectModel.ObservableCollection(Of IPartControl)
      Get
        Return _details
      End Get
      Set(value As ObjectModel.ObservableCollection(Of IPartControl))
        _details = value
      End Set
    End Property

    Private _detail As IPartControl = Nothing
    Public Property Detail As IPartControl
      Get
        Return _detail
      End Get
      Set(value As IPartControl)
        _detail = value
        OnPropertyChanged("Detail")
      End Set
    End Property

#End Region

#Region "Master Menu"

    ''' <summary>
    ''' The three command handlers below ignore the command parameter and forward to the master only
    ''' while one is set.
    ''' </summary>
    Private _masterConfigCommand As New DelegateCommand(AddressOf OnMasterConfig)
    Public ReadOnly Property MasterConfigCommand As Windows.Input.ICommand
      Get
        Return _masterConfigCommand
      End Get
    End Property

    Private _masterRefreshCommand As New DelegateCommand(AddressOf OnMasterRefresh)
    Public ReadOnly Property MasterRefreshCommand As Windows.Input.ICommand
      Get
        Return _masterRefreshCommand
      End Get
    End Property

    Private _masterSwitchCommand As New DelegateCommand(AddressOf OnMasterSwitch)
    Public ReadOnly Property MasterSwitchCommand As Windows.Input.ICommand
      Get
        Return _masterSwitchCommand
      End Get
    End Property

    Private Sub OnMasterConfig(parameter As Object)
      If Master IsNot Nothing Then
        Master.OpenProperties()
      End If
    End Sub

    Private Sub OnMasterRefresh(parameter As Object)
      If Master IsNot Nothing Then
        Master.Update(True, False)
      End If
    End Sub

    Private Sub OnMasterSwitch(parameter As Object)
      If Master IsNot Nothing Then
        Master.SwitchView()
      End If
    End Sub

#End Region

#Region "Detail Menu"

    ''' <summary>
    ''' Forwarded from the master on every read, and False without one. No change is raised when
    ''' Master changes.
    ''' </summary>
    Public ReadOnly Property CanSwitchView As Boolean
      Get
        If Master IsNot Nothing Then
          Return Master.CanSwitchView
        End If
        Return False
      End Get
    End Property

#End Region

    ''' <summary>
    ''' Saves the master's configuration before the detail's, and skips each one that is unset.
    ''' </summary>
    Public Sub Save() 'dh. alle Suchen und Listen.
      If Master IsNot Nothing Then
        Master.SaveConfiguration()
      End If
      If Detail IsNot Nothing Then
        Detail.SaveConfiguration()
      End If
    End Sub

    ''' <summary>
    ''' Constant False. It does not depend on the master or detail.
    ''' </summary>
    Public ReadOnly Property IsControlBoxVisible As Boolean
      Get
        Return False
      End Get
    End Property

  End Class
End Namespace
