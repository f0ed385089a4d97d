' Builds and shows a part made of configured links, grouped by user group. LoadData runs first: it
' rebuilds `_model` for links with no group and `_modelCollection` with one model per user group.
' For each link in Position order it queries real-time data when the link names a data source,
' fills in missing button text from the host's application menu tree, and files the link into the
' matching model. InitializeView then reads those fields, so it depends on LoadData having run,
' and wraps one presentation view per model in a GroupView. A click comes back through
' ExecuteLink, which resolves the function call, fills in filter placeholders and invokes it.
' LinkTreeInfoItem is the menu tree node that the lookup walks.
#Region "Imports"

Imports System.Windows
Imports System.Windows.Controls
Imports Renlarex.Core.Data
Imports Renlarex.Shared.ControlCenter.Shared
Imports Renlarex.Shared.ControlCenter.Shared.Graphics
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Link.View
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.Presentation.Infrastructure.ViewModels
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Link.Dialogs.LinkPartConfiguration
Imports Renlarex.Core.Logging
Imports Renlarex.Shared.DragDropRouter
Imports Renlarex.Shared.RealTimeData

#End Region

Namespace PartControls.Link
    Partial Public Class LinkPartControl
        Inherits PartControlBase

#Region "Konstanten, Klassenvariable"

        ''' <summary>
        ''' Starting value for the width measurement in ButtonsView: buttons are widened to at least
        ''' this, so no button ends up narrower than 100.
        ''' </summary>
        Public Const DefaultButtonWith As Double = 100.0

#End Region

#Region "Felder"

        ''' <summary>
        ''' Holds links whose GroupName is empty; CreateModel replaces it with a new instance on
        ''' every load.
        ''' </summary>
        Private _model As LinkPartViewModel
        ''' <summary>
        ''' Holds one model per user group, keyed by group name; a link naming a group that is not a
        ''' key here is never shown.
        ''' </summary>
        Private _modelCollection As Dictionary(Of String, LinkPartViewModel)
        Private _applicationFunctionManager As ApplicationFunctionManager
        ''' <summary>
        ''' Written by ButtonsView when its panel loads, so every button view of this part shares
        ''' the last measured width.
        ''' </summary>
        Private _maxButtonWidth As Double = LinkPartControl.DefaultButtonWith
        ''' <summary>
        ''' Shared by all instances, so several link parts loading at once search the menu tree one
        ''' after another.
        ''' </summary>
        Private Shared ReadOnly _lockAnyInstance As Object = New Object
        ''' <summary>
        ''' Per instance, so only this part's own configuration saves are serialized.
        ''' </summary>
        Private ReadOnly _lockServerRequests As New Object

#End Region

#Region "Konstruktor"

        ''' <summary>
        ''' The icon is set here, and the function manager is created once here and reused by every
        ''' ExecuteLink call.
        ''' </summary>
        Public Sub New(ByVal host As IHost, ByVal metadata As LinkPart, ByVal isPreview As Boolean)
            MyBase.New(host, metadata, isPreview)
            Call SetPartIcon()
            _applicationFunctionManager = New ApplicationFunctionManager(host)
        End Sub

#End Region

#Region "Eigenschaften"

        Public ReadOnly Property MyMetadata As LinkPart
            Get
                ' If the metadata is not a LinkPart, the cast throws; if it is Nothing, Nothing is
                ' returned.
                Return CType(Metadata, LinkPart)
            End Get
        End Property

        Public Property MaxButtonWidth As Double
            Get
                Return _maxButtonWidth
            End Get
            Set(ByVal value As Double)
                _maxButtonWidth = value
            End Set
        End Property

#End Region

#Region "Methoden"

        Public Overrides Sub Initialize()
            MyBase.Initialize()
        End Sub

        Public Overrides Sub OpenProperties()

            ' Without metadata no configurator is created; only an error is logged.
            If Me.Metadata Is Nothing Then
                TraceLog.Logger.Error("Die Metadaten sind ungültig.")
                Return
            End If

            Dim dialog As New LinkPartConfigurator(Me, Host)
        End Sub

        ''' <summary>
        ''' Daten werden nicht von außen ermittelt, muss hier passieren!
        ''' </summary>
        Protected Overrides Function LoadData(ByVal workerIn As WorkerIn, ByRef cancellationToken As System.Threading.CancellationToken, ByVal progress As IProgress(Of PartControlProgress)) As Object

            ' The return value is always Nothing: results go into `_model` and `_modelCollection`,
            ' which InitializeView reads afterwards.
            If Me.Metadata Is Nothing Then
                TraceLog.Logger.Error("Die Metadaten sind ungültig.")
                Return Nothing
            End If

            'Initialisieren (Clear() geht nicht, weil Collection belegt ist)
            Call CreateModel()
            ' CreateModel runs before this check, so a part without links keeps empty models.
            ' InitializeView then shows the prompt to add links, unless user groups exist.
            If MyMetadata.ConfiguredLinks Is Nothing Then Return Nothing

            Dim core As IRealTimeDataCore = CoreFactory.GetCore
            Dim queryResult As DataQueryResult = Nothing
            'Sobald das Configured-Property ermmittelt wurde, Configured nach aussen legen. Das ist notwendig, wenn man nur die BenutzergruppenVisible ändert
            'Ohne ServerCall wird sonst die xml mit LinkElementen nicht geschrieben, weil das Property nicht als Configured gekennzeichnet wurde
            SyncLock _lockServerRequests
                SaveConfigurationWithoutUI(core)
            End SyncLock


            ' Ascending Position sets the order in which links are appended to their models, and
            ' therefore their order on screen.
            Dim orderedLnks = From link In MyMetadata.ConfiguredLinks Order By link.Position
            'Daten pro Link ermitteln, Fehlerbehandlung pro Link
            For Each link As LinkPartLink In orderedLnks
                Me.Data = Nothing
                ' Reset for each link, so a link without a data source, or one whose query throws,
                ' is added with Nothing instead of the previous link's result.
                queryResult = Nothing
                Try
                    ' The query needs an initialized core and a data source name; otherwise the
                    ' link is still added, just without data.
                    If core.IsInitialized AndAlso Not String.IsNullOrEmpty(link.DataSourceName) Then
                        Dim queryParams As RealTimeData.Common.AppConfigRequest = BuildRequestParams(link.DataSourceFullName, workerIn.IgnoreHighResourcesFlag, workerIn.DdParams, Nothing, False)
                        queryResult = core.GetDataFromPart(MyMetadata.KeyValue, link.DataSourceFullName, queryParams, False, GetSpecificAppContext)
                    End If
                    'Bestimmung des Anzeigetextes (Klartext) auf dem Button, wenn ein FunctionCall vorhanden ist, so wird der direkte Klartext (Description) verwendet. 
                    'Falls kein FunctionCall existiert wird der Klartext über den Namen (neuer Klartext) in der TreeInfoItem TreeInfoItems gesucht.
                    If link.IsTreeInfoItem AndAlso link.FunctionCall Is Nothing AndAlso link.FunctionCallParameter1 = "" Then
                        Dim treeInfoItem As LinkPartLink
                        SyncLock _lockAnyInstance
                            treeInfoItem = FindItemInTree(Host.GetApplicationMenuTree(), link.Name)
                        End SyncLock

                        ' A match overwrites the configured link's Description and
                        ' FunctionCallParameter1, and gives it a new FunctionCall built from the
                        ' menu entry's. Because FunctionCall is then no longer Nothing, later
                        ' loads skip this lookup for that link.
                        If treeInfoItem IsNot Nothing Then
                            link.Description = treeInfoItem.Description
                            link.FunctionCallParameter1 = treeInfoItem.FunctionCallParameter1
                            link.FunctionCall = New FunctionCall(treeInfoItem.FunctionCall)
                        End If
                    End If

                    AddLinkToModel(link, queryResult, False)
                Catch ex As Exception
                    ' An exception for one link is logged and the link is still added, marked as
                    ' faulty, so the remaining links keep loading.
                    TraceLog.Logger.LogError(ex)
                    AddLinkToModel(link, queryResult, True) 'Fehler wird im Template als Icon angezeigt
                End Try
            Next

            Return Nothing
        End Function

        ''' <summary>
        ''' Depth-first search: checks the node's own link first, then each child in order, and
        ''' returns the first link whose Name equals name exactly, or Nothing. With root children A
        ''' (which contains X) and B, "X" is found inside A before B is visited. The tree must not
        ''' be Nothing.
        ''' </summary>
        Private Function FindItemInTree(tree As LinkTreeInfoItem, name As String) As LinkPartLink
            Dim result As LinkPartLink = Nothing
            If tree.Link IsNot Nothing AndAlso tree.Link.Name = name Then result = tree.Link
            If result Is Nothing Then
                For Each treeInfoItem In tree.LinkTreeInfoItems
                    result = FindItemInTree(treeInfoItem, name)
                    If result IsNot Nothing Then Exit For
                Next
            End If
            Return result
        End Function

        ''' <summary>
        ''' Every user group gets a model even if no link uses it, so InitializeView can look up
        ''' each group by name. A repeated group name makes Dictionary.Add throw, and since this
        ''' call sits outside the per-link Try, LoadData fails.
        ''' </summary>
        Private Sub CreateModel()
            _model = New LinkPartViewModel
            _modelCollection = New Dictionary(Of String, LinkPartViewModel)
            If MyMetadata.UserGroups IsNot Nothing Then
                For Each userGroup As Group In MyMetadata.UserGroups
                    Dim model As New LinkPartViewModel
                    _modelCollection.Add(userGroup.Name, model)
                Next
            End If
        End Sub

        Private Sub AddLinkToModel(ByVal link As LinkPartLink, ByVal queryResult As DataQueryResult, ByVal hasErrors As Boolean)

            ' An empty or null GroupName goes to the ungrouped model; a GroupName with no matching
            ' key is ignored.
            If String.IsNullOrEmpty(link.GroupName) Then
                _model.Add(link, queryResult, hasErrors, Me)
            Else
                If _modelCollection.ContainsKey(link.GroupName) Then
                    Dim model As LinkPartViewModel = _modelCollection.Item(link.GroupName)
                    model.Add(link, queryResult, hasErrors, Me)
                End If
            End If

        End Sub

        Protected Overrides Sub InitializeView(ByVal dataIn As Object)

            If Me.Metadata Is Nothing Then
                Me.Content = New Graphics.ErrorGraphic(My.Resources.Resources.ErrorInvalidMetadata)
                TraceLog.Logger.Error("Die Metadaten sind ungültig.")
                Return
            End If

            ' `_model` is still Nothing if LoadData never got as far as CreateModel.
            If _model Is Nothing Then
                Me.Content = New Graphics.ErrorGraphic(My.Resources.Resources.ErrorInvalidMetadata)
                TraceLog.Logger.Error("Das Model wurde nicht erzeugt.")
                Return
            End If

            ' The prompt appears only when there are no ungrouped links and no user groups.
            ' Configured groups alone, even empty ones, lead on to the group view.
            If _model.Count = 0 AndAlso _modelCollection.Count = 0 Then
                Me.Content = New Graphics.InfoGraphic(My.Resources.Resources.PleaseAddLinks, My.Resources.Resources.Settings, AddressOf OnOpenProperties, Nothing)
                Return
            End If

            Dim linkMetadata As LinkPart = CType(Me.Metadata, LinkPart)

            Dim grouplessView As UserControl = Nothing
            ' Without ungrouped links no view is created, and GrouplessContent is set to Nothing
            ' below.
            If _model.Count > 0 Then
                grouplessView = CreateSpecificView(linkMetadata)
                ' CreateSpecificView has already put an error graphic into Content, so returning
                ' here leaves that error on screen.
                If grouplessView Is Nothing Then Return
                grouplessView.DataContext = _model
            End If

            'Alle groups erzeugen (auch wenn leer)
            Dim groupModel As New GroupViewModel
            If MyMetadata.UserGroups IsNot Nothing AndAlso MyMetadata.UserGroups.Count > 0 Then
                For Each userGroup As Group In MyMetadata.UserGroups
                    Dim groupedView As UserControl = CreateSpecificView(linkMetadata)
                    If groupedView Is Nothing Then Return
                    ' Relies on CreateModel having added a model under each of these same group
                    ' names; Item throws KeyNotFoundException for a missing key.
                    groupedView.DataContext = _modelCollection.Item(userGroup.Name)
                    ' DirectCast requires the created view to implement ILinkPartView.
                    groupModel.Add(New GroupViewModelItem(userGroup.Title, DirectCast(groupedView, ILinkPartView)))
                Next
            End If

            Dim grouplessAndGroupedView As New GroupView()
            If grouplessAndGroupedView IsNot Nothing Then
                grouplessAndGroupedView.GrouplessContent.Content = grouplessView
                grouplessAndGroupedView.DataContext = groupModel
            End If
            Me.Content = grouplessAndGroupedView

        End Sub

        ''' <summary>
        ''' Maps Presentation to a list, button or symbol view, each constructed with this part. Any
        ''' other value puts an error graphic into Content and returns Nothing, which callers must
        ''' check.
        ''' </summary>
        Private Function CreateSpecificView(ByVal metadata As LinkPart) As UserControl
            Dim result As UserControl = Nothing
            Select Case metadata.Presentation
                Case Enumerations.LinkPartPresentation.Liste
                    result = New View.ListView(Me)

                Case Enumerations.LinkPartPresentation.Button
                    result = New View.ButtonsView(Me)

                Case Enumerations.LinkPartPresentation.Symbol
                    result = New View.SymbolsView(Me)

                Case Else
                    Me.Content = New Graphics.ErrorGraphic(My.Resources.Resources.ErrorInvalidMetadata)
                    TraceLog.Logger.Error("Unbekannte Darstellungsform.")
                    Return Nothing
            End Select
            Return result
        End Function

        Friend Sub ExecuteLink(model As LinkModel)

            Dim functioncall As String = String.Empty

            If model Is Nothing Then Return

            ' The usage counter is raised before the call is resolved, so clicks on links without
            ' a usable function call are counted too.
            Host.CreateOrIncreaseSaipCounter($"ControlCenter: {model.Metadata.Name}")

            If model.Metadata.FunctionCall IsNot Nothing Then
                functioncall = _applicationFunctionManager.GetFunctionCall(model.Metadata)
            End If

            ' An empty result, whether because the link has no FunctionCall or because resolution
            ' returned nothing, means nothing is invoked.
            If Not String.IsNullOrEmpty(functioncall) Then

                ' ByRef, so the filled-in text is what CallApplicationFunction receives.
                ReplaceFilterPlaceholders(functioncall, model)

                _applicationFunctionManager.CallApplicationFunction(functioncall, model.Metadata)

            End If
        End Sub

        ''' <summary>
        ''' Replaces $[FilterType(n)], $[FilterValue(n)] and $[FilterValue2(n)] with the filter of
        ''' the link field whose FilterIndex is n: the filter type as its number, the values
        ''' formatted for a VBA call.
        ''' </summary>
        Private Sub ReplaceFilterPlaceholders(ByRef functionCall As String, model As LinkModel)
            ' A link without fields leaves the call text unchanged.
            If model.Metadata.Fields Is Nothing Then Return
            For Each field As LinkPartLinkField In model.Metadata.Fields
                ' With FilterIndex 2 the suffix is "2)]", appended to each placeholder prefix, so
                ' this field only replaces tokens for index 2.
                Dim index = field.FilterIndex.ToString(Globalization.CultureInfo.InvariantCulture) & ")]"
                ' The filter type is inserted as the integer value of its enum, formatted with the
                ' invariant culture.
                Utilities.PlaceholderResolution.Resolve(MetadataPlaceholders.FilterType & index, CInt(field.FilterType).ToString(Globalization.CultureInfo.InvariantCulture), functionCall)
                Utilities.PlaceholderResolution.Resolve(MetadataPlaceholders.FilterValue & index, Utilities.PlaceholderResolution.FormatReplacementValue(field.FilterValue1, field.DataType, Utilities.PlaceholderResolution.ResolutionMode.VBA), functionCall)
                Utilities.PlaceholderResolution.Resolve(MetadataPlaceholders.FilterValue2 & index, Utilities.PlaceholderResolution.FormatReplacementValue(field.FilterValue2, field.DataType, Utilities.PlaceholderResolution.ResolutionMode.VBA), functionCall)
            Next
        End Sub

        Protected Overrides Function UpdateViewAsync(ByVal withData As Boolean, ByVal cancellationToken As System.Threading.CancellationToken, Optional ByVal ignoreHighResourcesFlag As Boolean = False, Optional ByVal deleteFilters As Boolean = False) As Task
            ' withData, cancellationToken and deleteFilters are not used; only Prepare runs before
            ' TaskUtils.Empty is returned.
            Call Prepare(ignoreHighResourcesFlag)
            Return Renlarex.Core.SystemUtilities.TaskUtils.Empty
        End Function

        Private Sub OnOpenProperties(ByVal parameters As Object)
            ' Serves as the settings action of the "add links" info graphic in InitializeView.
            Call OpenProperties()
        End Sub

        Protected Overrides Sub PrepareForSaving()
        End Sub

        Private Sub SetPartIcon()
            PartIcon = ImageCache.GetImage("pack://application:,,,/Renlarex.Shared.ControlCenter.Controller;component/Images/link_16.png")
        End Sub

        ''' <summary>
        ''' Liefert die Felder, die eine eindeutige Zeile identifizieren (für die Übergabe als Detailanforderung, Export, Ablauflogik, ...)
        ''' </summary>
        Protected Overrides Function GetKeyFields() As List(Of FieldElement)
            ' Link parts report no key fields; callers receive Nothing rather than an empty list.
            Return Nothing
        End Function


#End Region
    End Class

#Region "LinkTreeInfoItem Model"
    ''' <summary>
    ''' A node of the application menu tree: Link holds the menu entry whose Description,
    ''' FunctionCallParameter1 and FunctionCall are copied onto configured links, and
    ''' LinkTreeInfoItems holds the child nodes searched by FindItemInTree.
    ''' </summary>
    Public Class LinkTreeInfoItem


        Private _name As String
        Private _linkItemInfo As LinkInfoItem
        Private _linkTreeInfoItems As ObjectModel.ObservableCollection(Of LinkTreeInfoItem)
        Private _category As Enumerations.MenutreeItemCategory
        Private _text As String
        Private _icon As String
        Private _iconImage As System.Windows.Media.Imaging.BitmapImage = Nothing
        Private _iconVisibility As Visibility
        Private _link As LinkPartLink
        Private _linkInfo As LinkInfoItem

        Public Property Category As Enumerations.MenutreeItemCategory
            Get
                Return _category
            End Get
            Set(value As Enumerations.MenutreeItemCategory)
                _category = value
            End Set
        End Property

        Public ReadOnly Property IconImage As System.Windows.Media.Imaging.BitmapImage
            Get
                ' Loaded from Icon on first read; if loading fails it stays Nothing and is retried
                ' on every later read.
                If _iconImage Is Nothing Then
                    SetIconImage()
                End If
                Return _iconImage
            End Get
        End Property

        Public Property IconVisibility As Visibility
            Get
                Return _iconVisibility
            End Get
            Set(value As Visibility)
                _iconVisibility = value
            End Set
        End Property

        Public Property Name As String
            Get
                Return _name
            End Get
            Set(value As String)
                _name = value
            End Set
        End Property

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
            End Set
        End Property

        Public Property Icon As String
            Get
                Return _icon
            End Get
            Set(value As String)
                _icon = value
                ' The image is loaded as soon as the path is set. A null or empty path collapses
                ' the icon, but a non-empty path does not make it visible again.
                SetIconImage()
                If String.IsNullOrEmpty(_icon) Then
                    IconVisibility = Visibility.Collapsed
                End If
            End Set
        End Property

        Private Sub SetIconImage()
            Try
                ' Any exception from ImageCache is caught and `_iconImage` keeps its earlier
                ' value.
                _iconImage = ImageCache.GetImage(_icon)
            Catch ex As Exception
                Dim tmp As String
                tmp = ex.Message
            End Try
        End Sub

        Public ReadOnly Property HasLink As Boolean
            Get
                Return Link IsNot Nothing
            End Get
        End Property

        Public Property Link As LinkPartLink
            Get
                Return _link
            End Get
            Set(value As LinkPartLink)
                _link = value
            End Set
        End Property

        Friend Property LinkItemInfo As LinkInfoItem
            Get
                Return _linkInfo
            End Get
            Set(value As LinkInfoItem)
                _linkInfo = value
            End Set
        End Property

        Public Property LinkTreeInfoItems As ObjectModel.ObservableCollection(Of LinkTreeInfoItem)
            Get
                ' Created on first read, so the getter returns Nothing only if Nothing was
                ' assigned explicitly.
                If _linkTreeInfoItems Is Nothing Then
                    _linkTreeInfoItems = New ObjectModel.ObservableCollection(Of LinkTreeInfoItem)
                End If
                Return _linkTreeInfoItems
            End Get
            Set(ByVal Value As ObjectModel.ObservableCollection(Of LinkTreeInfoItem))
                _linkTreeInfoItems = Value
            End Set
        End Property

        Public Sub AddChild(item As LinkTreeInfoItem)
            ' Contains uses the collection's default equality, so adding the same instance twice
            ' has no effect.
            If Not LinkTreeInfoItems.Contains(item) Then
                LinkTreeInfoItems.Add(item)
            End If
        End Sub

    End Class
#End Region

End Namespace
