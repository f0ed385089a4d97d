' Holds one button's description for the button bar, filled either from a function definition or
' from a name, position and title, and decides whether the button may be clicked. IsEnabled
' combines two flags with AND. The manual flag is set by the constructors and can be changed from
' outside. The data flag is computed on each read from the owning view model's data and selection
' state, so Parent must be set before IsEnabled is read; the view model's AddButton sets it.
Imports System.Windows.Media
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations

Namespace [Shared].Controls.ButtonBar
Friend Class Button

#Region "Properties"
    Private _IsEnabledManual As Boolean
    Friend Property Parent As ButtonBarViewModel
    Property Name As String
    Property Position As Integer
    Property Title As String
    Property ButtonTitle As String
    Property DeactivationTooltip As String
    Property IconPath As String
    Property IconSource As ImageSource
    Property NeedsData As Boolean
    Property NeedsSelection As Boolean
    Property IsMultiselectSupported As Boolean
    Property Behavior As FunctionBehavior
    Property FunctionShortcut As FunctionShortcut
    Property IsHidden As Boolean
    Property IsActiveDefinedByField As Boolean
    Property IsActiveDefinedByFunction As Boolean
    Property NeedsExplicitActivation As Boolean
#End Region

#Region "Constructors"
    Public Sub New()

    End Sub
    Public Sub New(ByVal iconSourceIn As ImageSource, ByVal func As [Function])
        MyBase.New
        IconSource = iconSourceIn
        Name = func.KeyValue
        Position = func.ButtonPosition
        Title = func.Title
        ButtonTitle = func.TitleShort
        DeactivationTooltip = func.ActiveDefinedByFieldTooltipp
        IconPath = func.Icon
        NeedsData = True
        NeedsSelection = func.NeedsSelection
        IsMultiselectSupported = func.IsMultiselectSupported
        Behavior = func.Type
        FunctionShortcut = func.FunctionShortcut
        ' Field-based activation counts only when the field value is non-empty and not "0". For
        ' example, "0" or an empty value gives False, and any other text gives True.
        IsActiveDefinedByField = If(String.IsNullOrEmpty(func.ActiveDefinedByField) OrElse func.ActiveDefinedByField.Equals("0"), False, True)
        IsActiveDefinedByFunction = If(String.IsNullOrEmpty(func.ActivationDefinedByFunction), False, True)
        NeedsExplicitActivation = func.NeedsExplicitActivation
        ' Buttons whose activation depends on a field, a function or explicit activation start
        ' manually disabled and stay so until IsEnabledManual is set to True. All other buttons
        ' start enabled.
        If IsActiveDefinedByField Or IsActiveDefinedByFunction Or NeedsExplicitActivation Then
            _isEnabledManual = False
        Else
            _isEnabledManual = True
        End If
        ' -1 marks a button not yet added. ButtonBarViewModel.AddButton replaces it with the
        ' button's list position, which the bar then stores in each control's Tag.
        Index = -1
    End Sub
    Public Sub New(ByVal iconSourceIn As ImageSource, ByVal nameIn As String, ByVal positionIn As Integer, ByVal titleIn As String)
        MyBase.New
        IconSource = iconSourceIn
        Name = nameIn
        Position = positionIn
        Title = titleIn
        ButtonTitle = titleIn
        NeedsData = True
        NeedsSelection = False
        IsMultiselectSupported = True
        Behavior = FunctionBehavior.None
        FunctionShortcut = FunctionShortcut.None
        IsEnabledManual = True
        Index = -1
    End Sub
#End Region

#Region "Dynamic Properties"
    Property IsEnabledManual As Boolean
        Get
            Return _isEnabledManual
        End Get
        Set(ByVal value As Boolean)
            _isEnabledManual = value
        End Set
    End Property
    ''' <summary>
    ''' Without parent data, a button is enabled only if it does not need data, and both
    ''' constructors set NeedsData to True. With data, no selection requires NeedsSelection to be
    ''' False, a single selection always passes, and a multi-selection passes only if supported. A
    ''' selection state outside these three cases leaves the result False.
    ''' </summary>
    ReadOnly Property IsEnabledData As Boolean
        Get
            Dim dataState As Boolean

            If Not Parent.ParentHasData Then
                dataState = Not NeedsData
            Else
                Select Case Parent.ParentSelectionState
                    Case ContextMenuManager.SelectionUnit.None
                        dataState = Not NeedsSelection
                    Case ContextMenuManager.SelectionUnit.SingleSelection
                        dataState = True
                    Case ContextMenuManager.SelectionUnit.MultiSelection
                        dataState = IsMultiselectSupported
                End Select
            End If
            Return dataState
        End Get
    End Property

    ReadOnly Property IsEnabled As Boolean
        Get
            Return IsEnabledData AndAlso IsEnabledManual
        End Get
    End Property

    Property Index As Integer

#End Region

End Class
End Namespace
