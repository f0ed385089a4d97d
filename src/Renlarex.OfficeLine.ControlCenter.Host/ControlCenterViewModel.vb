Imports Renlarex.OfficeLine.ControlCenter.Host.Tools
Imports Renlarex.Shared.ControlCenter.Controller
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Graphics
Imports System.ComponentModel

''' <summary>
''' Die ViewModel-Klasse zu Control-Center.
''' </summary>
Class ControlCenterViewModel
    Implements INotifyPropertyChanged

#Region "Instance variables"

    Private _presenter As ControlCenterPresenter
    Private _view As ControlCenterView
    Private _waitGraphic As WaitGraphic
    Private _errorGraphic As ErrorGraphic
    Private _isInitialized As Boolean = False

    'Part control pool
    Private _pool As PartsPool

    'Test complete part ready count
    Private ReadOnly _tcPartsReadyLock As New Object
    Private _tcPartsReady As Integer

    ' To reset zoom factor
    Private _zoomFactorOriginal As Single = -1

#End Region

#Region "Constructor"
    ''' <summary>
    ''' Initializes a new instance of class <see cref="ControlCenterViewModel" />.
    ''' </summary>
    ''' <param name="presenter">Communicator that provides the needed business data</param>
    Public Sub New(ByVal presenter As ControlCenterPresenter)
        ' A presenter is required because every property and the event subscription read
        ' through it.
        If (presenter Is Nothing) Then
            Throw New ArgumentNullException(NameOf(presenter))
        End If

        _presenter = presenter
    End Sub
#End Region

#Region "Public Properties"

    ''' <summary>
    ''' Gets a value indicating whether the object is initialized
    ''' </summary>
    Public ReadOnly Property IsInitialized As Boolean
        Get
            Return _isInitialized
        End Get
    End Property

    ''' <summary>
    ''' Part control pool
    ''' </summary>
    Public ReadOnly Property PartsPool As PartsPool
        Get
            ' This needs _view, so GetView must run before the first access. The pool is built
            ' once with the view's TabHost and kept even if the view changes later.
            If _pool Is Nothing Then
                _pool = New PartsPool(_presenter, _view.TabHost)
            End If

            Return _pool
        End Get
    End Property

    ''' <summary>
    ''' Part control count
    ''' </summary>
    Public ReadOnly Property PartCount() As Integer
        Get
            ' PartsPool never returns Nothing once _view exists, so this reads the live part
            ' list.
            If PartsPool Is Nothing Then Return 0

            Return PartsPool.Parts.Count
        End Get
    End Property

    ''' <summary>
    ''' Function returns the count of all parts (only at test)
    ''' </summary>
    Public ReadOnly Property TestComplete_PartsReady As Integer
        Get
            Return _tcPartsReady
        End Get
    End Property

    ''' <summary>
    ''' Called by parts as they become ready. The counter only grows while this instance lives.
    ''' </summary>
    Public Sub NotifyPartIsReady(ByVal name As String)

        ' Parts may report readiness from more than one thread, and the lock keeps increments
        ' from being lost.
        SyncLock _tcPartsReadyLock
            _tcPartsReady = _tcPartsReady + 1
        End SyncLock

    End Sub

    ''' <summary>
    ''' Gets or sets the text shown on the wait graphic.
    ''' </summary>
    Property WaitMessage As String
        Get
            ' Without an active wait graphic, reads give an empty string and writes are
            ' dropped without raising PropertyChanged.
            If _waitGraphic Is Nothing Then
                Return String.Empty
            Else
                Return _waitGraphic.Message
            End If
        End Get

        Set(ByVal value As String)
            If _waitGraphic IsNot Nothing Then
                _waitGraphic.Message = value
                NotifyPropertyChanged(NameOf(WaitMessage))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets the dimmer value (opacity factor) for the view.
    ''' </summary>
    ReadOnly Property Dimmer As Double
        Get
            ' Read-only here: the value lives in the presenter, and OnPresenterPropertyChanged
            ' pushes its changes into the grid's opacity.
            Return _presenter.Dimmer
        End Get
    End Property
    ''' <summary>
    ''' Gets the zoom factor value for the view.
    ''' </summary>
    Property ZoomFactor As Single
        Get
            Return _presenter.ZoomFactor
        End Get

        Set(ByVal value As Single)
            'Save the oringinally value to be able to restore it
            'if using Strg+MouseWheel
            If _zoomFactorOriginal = -1 Then
                _zoomFactorOriginal = _presenter.ZoomFactor
            End If

            _presenter.ZoomFactor = value
            NotifyPropertyChanged(NameOf(ZoomFactor))
        End Set
    End Property

    ''' <summary>
    ''' Reset the zoom factor originally value
    ''' </summary>
    Public Function ZoomFactorReset() As Single

        ' If no zoom change happened yet, the current value counts as the original, and the
        ' reset leaves the zoom as it is.
        If _zoomFactorOriginal = -1 Then
            _zoomFactorOriginal = _presenter.ZoomFactor
        End If

        Me.ZoomFactor = _zoomFactorOriginal
        Return _zoomFactorOriginal
    End Function

    ''' <summary>
    ''' Gets(True) or sets(False) if the ControlBox towards the <see cref="Dialog"/> is visible or not.
    ''' </summary>
    ReadOnly Property IsControlBoxVisible As Boolean
        Get
            Return False
        End Get
    End Property

#End Region

#Region "Public functions"

    ''' <summary>
    ''' Makes the necessary initializations in the <see cref="ControlCenterPresenter" /> and in the view.
    ''' </summary>
    Public Sub Initialize()
        ' The guard keeps a second call from subscribing the handler twice. Dispose clears the
        ' flag so the handler can be added again.
        If Not IsInitialized Then

            'Start listening to presenter property changes  
            AddHandler _presenter.PropertyChanged, AddressOf OnPresenterPropertyChanged

            _isInitialized = True
        End If
    End Sub

    ''' <summary>
    ''' Returns the UserControl that represents the view of Control Center.
    ''' </summary>
    ''' <returns>A <see cref="ControlCenterView"/> UserControl which contains the interface of Control Center</returns>
    Public Function GetView() As ControlCenterView
        ' Created once. Setting DataContext to this instance binds the view to WaitMessage,
        ' ZoomFactor, Dimmer and the other properties here.
        If _view Is Nothing Then
            _view = New ControlCenterView(_presenter)
            _view.DataContext = Me
        End If

        Return _view
    End Function

    ''' <summary>
    ''' Shows a wait graphic
    ''' </summary>
    ''' <param name="waitMessage">The text that will show as message</param>
    Public Sub BeginWait(ByVal waitMessage As String)

        ' Cleaning only the graphics
        CleanGraphics()

        ' The new overlay needs _view. Unlike EndWait and ShowError, this method does not
        ' check for it, so GetView must have run first.
        _waitGraphic = New WaitGraphic(True, _presenter.AppInfo.IsTerminalServerClient)
        _waitGraphic.Name = "WaitGraphic"

        ' Setting the message that will be shown in the graphic
        _waitGraphic.Message = waitMessage

        'Add the graphic in the view
        _view.ControlCenterGrid.Children.Add(_waitGraphic)
    End Sub

    ''' <summary>
    ''' Hides the wait graphic
    ''' </summary>
    Public Sub EndWait()
        If _view IsNot Nothing Then
            If _waitGraphic IsNot Nothing AndAlso _view.ControlCenterGrid.Children.Contains(_waitGraphic) Then
                'Remove the graphic from the view
                _view.ControlCenterGrid.Children.Remove(_waitGraphic)
            End If

            _waitGraphic = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Shows the exception in an error graphic.
    ''' </summary>
    Public Sub ShowError(ByVal ex As Exception)
        TraceLog.Logger.LogError(ex, NameOf(ShowError))
        ShowError(ex.Message)
    End Sub

    ''' <summary>
    ''' Shows the error message in an error graphic.
    ''' </summary>
    Public Sub ShowError(ByVal errorMessage As String)
        If _view IsNot Nothing Then
            ' Only one overlay is shown at a time, so any wait or error graphic is removed
            ' first. Without a view the message is not shown, and for the Exception overload
            ' it is only logged.
            CleanGraphics()

            ' Creating an instance the error graphic with the parameter errorMessage
            _errorGraphic = New ErrorGraphic(errorMessage)

            ' Adding the error graphic in the view
            _view.ControlCenterGrid.Children.Add(_errorGraphic)
        End If
    End Sub

    ''' <summary>
    ''' Close and removes all graphics used in Control Center.
    ''' </summary>
    Public Sub CleanGraphics()
        ' The fields are reset only when a view exists, so without a view the previous
        ' graphics stay referenced.
        If _view IsNot Nothing Then
            If _errorGraphic IsNot Nothing AndAlso _view.ControlCenterGrid.Children.Contains(_errorGraphic) Then
                'Remove the error graphic from the view
                _view.ControlCenterGrid.Children.Remove(_errorGraphic)
            End If

            If _waitGraphic IsNot Nothing AndAlso _view.ControlCenterGrid.Children.Contains(_waitGraphic) Then
                'Remove the wait graphic from the view
                _view.ControlCenterGrid.Children.Remove(_waitGraphic)
            End If

            ' Erase error and wait variables
            _errorGraphic = Nothing
            _waitGraphic = Nothing
        End If
    End Sub

    Public Sub NotifyParts(ByVal token As String)
        ' Passes the same token to every pooled part, in pool order.
        If _view IsNot Nothing AndAlso PartsPool IsNot Nothing Then
            For Each part As IPartControl In PartsPool.Parts
                part.Notify(token)
            Next

        End If

    End Sub

    ''' <summary>
    ''' Clear all part and remove all items.
    ''' </summary>
    ''' <param name="save">Save or not the layout of all parts</param>
    Public Sub Clear(ByVal save As Boolean)

        'Clear all parts in view
        If _view IsNot Nothing Then
            _view.ClearView()
        End If

        If _view IsNot Nothing AndAlso PartsPool IsNot Nothing Then
            'Release all parts
            For Each part As IPartControl In PartsPool.Parts
                If save Then
                    part.SaveConfiguration()
                End If

                part.Deactivate()
                part.Release()
            Next

            'Remove all parts
            PartsPool.Parts.Clear()

        End If
    End Sub

    Public Sub SynchroniseLayout()
        If _view IsNot Nothing Then
            _view.SynchroniseLayout()
        End If
    End Sub

    Public Sub ChangePage(ByVal page As Integer, ByVal oldPage As Integer)
        If _view IsNot Nothing Then
            ' Page changes that arrive before the WPF view has finished initializing are
            ' ignored.
            If _view.IsInitialized Then
                _view.TabHost.OnPageChanged(page, oldPage)
            End If
        End If
    End Sub

    Public Sub Dispose()

        If _view IsNot Nothing Then
            _view.Dispose()
        End If

        'Stop listening to presenter's property changes  
        RemoveHandler _presenter.PropertyChanged, AddressOf OnPresenterPropertyChanged
        _isInitialized = False
    End Sub

#End Region

#Region " Private functions "

    Private Sub OnPresenterPropertyChanged(ByVal sender As Object, ByVal e As PropertyChangedEventArgs)
        'We synchonize the Dimmer, otherwise the impression is that the dialog is 'outside the control center'.
        If e.PropertyName = NameOf(_presenter.Dimmer) Then

            If _view IsNot Nothing AndAlso _presenter IsNot Nothing Then
                _view.ControlCenterGrid.Opacity = _presenter.Dimmer
            End If
        End If
    End Sub
#End Region

#Region "INotifyPropertyChanged Members"

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler _
        Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    Protected Sub NotifyPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub
#End Region
End Class
