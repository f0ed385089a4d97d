Imports System.Threading
Imports Renlarex.Core.Tools
Imports Renlarex.Shared.RealTimeData.Common

Namespace PartControls

    ''' <summary>
    ''' State of a part that its containers and dialogs read and set: whether recent lists are
    ''' saved, whether the master has a selected row, whether it is a detail that does not follow
    ''' the master, the busy counter of running operations, and the core it talks to.
    ''' </summary>
    Partial Public MustInherit Class PartControlBase

        Private _busyCount As Integer

        ''' <summary>
        ''' Whether SaveConfiguration also uploads the part's recent lists.
        ''' </summary>
        Protected Property ShouldSaveRecentLists As Boolean

        ''' <summary>
        ''' Set by the master-detail or data search container: the master has a selected row.
        ''' </summary>
        Public Property HasMasterSelectedData As Boolean Implements IPartControl.HasMasterSelectedData

        ''' <summary>
        ''' A detail part that shows its data without a selection of the master.
        ''' </summary>
        Public Property IsIndependentDetail As Boolean Implements IPartControl.IsIndependentDetail

        ''' <summary>
        ''' The part type and key, as the time and error logs name the part.
        ''' </summary>
        Protected ReadOnly Property ObjLoggingInfo As String
            Get
                Return String.Format(Globalization.CultureInfo.InvariantCulture, "{0} '{1}'", Me.GetType().Name, If(Me.Metadata Is Nothing, String.Empty, Me.Metadata.KeyValue))
            End Get
        End Property

        ''' <summary>
        ''' True while at least one operation started with BusyIncrement has not called
        ''' BusyDecrement.
        ''' </summary>
        Public ReadOnly Property IsBusy As Boolean Implements IPartControl.IsBusy
            Get
                Return Volatile.Read(_busyCount) > 0
            End Get
        End Property

        Public Sub BusyIncrement()
            Interlocked.Increment(_busyCount)
        End Sub

        Public Sub BusyDecrement()
            Interlocked.Decrement(_busyCount)
        End Sub

        ''' <summary>
        ''' The core of the server connection; fails when it is not initialized, so callers need
        ''' not check it.
        ''' </summary>
        Public Function GetCoreWithException() As IRealTimeDataCore Implements IPartControl.GetCoreWithException
            Dim core = CoreFactory.GetCore()
            If core Is Nothing OrElse Not core.IsInitialized Then
                Throw New InvalidOperationException("Die Verbindung zum Server ist nicht initialisiert.")
            End If
            Return core
        End Function

        ''' <summary>
        ''' Starts UpdateAsync from code that cannot await it (event handlers, view models).
        ''' </summary>
        Public Sub Update(detailed As Boolean, Optional refresh As Boolean = False) Implements IPartControl.Update
            UpdateAsync(detailed, refresh).VoidAwait()
        End Sub

        ''' <summary>
        ''' The refresh button of the notice a part shows instead of data that is only loaded on
        ''' request (NeedsSingleRefresh): a detailed update, which such parts do not skip.
        ''' </summary>
        Protected Sub OnUpdate(parameter As Object)
            Update(True, True)
        End Sub

        ''' <summary>
        ''' Saves the part's configuration and recent lists (with the UI state of the view) without
        ''' blocking the caller; failures are logged.
        ''' </summary>
        Public Sub SaveConfiguration() Implements IPartControl.SaveConfiguration
            SaveConfigurationPrivate(CoreFactory.GetCore(), True).VoidAwaitLogError("SaveConfiguration")
        End Sub

        ''' <summary>
        ''' As SaveConfiguration, with the metadata as it stands (no PrepareForSaving of the view).
        ''' </summary>
        Protected Sub SaveConfigurationWithoutUI(core As IRealTimeDataCore)
            SaveConfigurationPrivate(core, False).VoidAwaitLogError("SaveConfigurationWithoutUI")
        End Sub

        Private _titleAddon As String
        Private _partIcon As System.Windows.Media.ImageSource

        ''' <summary>
        ''' Put before the title by the container (e.g. the master selection a detail part shows).
        ''' </summary>
        Public Property TitleAddon As String Implements IPartControl.TitleAddon
            Get
                Return _titleAddon
            End Get
            Set(value As String)
                _titleAddon = value
                NotifyTitle()
            End Set
        End Property

        ''' <summary>
        ''' Tells the bound panel header that the title changed.
        ''' </summary>
        Public Sub NotifyTitle()
            NotifyPropertyChanged("Title")
        End Sub

        ''' <summary>
        ''' The icon the panel header shows for the part.
        ''' </summary>
        Public Property PartIcon As System.Windows.Media.ImageSource Implements IPartControl.PartIcon
            Get
                Return _partIcon
            End Get
            Set(value As System.Windows.Media.ImageSource)
                _partIcon = value
                NotifyPropertyChanged("PartIcon")
            End Set
        End Property

        ''' <summary>
        ''' The small icon the panel header lays over the part's icon.
        ''' </summary>
        Public Property PartIconOverlay As System.Windows.Media.ImageSource Implements IPartControl.PartIconOverlay
            Get
                Return _partIconOverlay
            End Get
            Set(value As System.Windows.Media.ImageSource)
                _partIconOverlay = value
                NotifyPropertyChanged("PartIconOverlay")
            End Set
        End Property
        Private _partIconOverlay As System.Windows.Media.ImageSource

        ''' <summary>
        ''' Whether the part shows its own close, maximize and minimize buttons (the host sets it
        ''' while its window is maximized).
        ''' </summary>
        Public Property IsControlBoxVisible As Boolean Implements IPartControl.IsControlBoxVisible
            Get
                Return _isControlBoxVisible
            End Get
            Set(value As Boolean)
                _isControlBoxVisible = value
                NotifyPropertyChanged("IsControlBoxVisible")
            End Set
        End Property
        Private _isControlBoxVisible As Boolean

        ''' <summary>
        ''' Brings the part into view and gives it the keyboard focus (after the host opened or
        ''' found it).
        ''' </summary>
        Public Sub Highlight() Implements IPartControl.Highlight
            BringIntoView()
            SetKeyboardFocus()
        End Sub

        ''' <summary>
        ''' A part shown in a configuration light box that is kept alive after the box closes
        ''' (instead of being deactivated and released).
        ''' </summary>
        Public Property StayInitialized As Boolean Implements IPartControl.StayInitialized

    End Class

End Namespace
