' Part of the data-edit part's view model that turns a stored dock layout into pages, reports
' which fields the layout hides, wires the detail-group controls of multi-edit fields, and exposes
' the dialog's commands. The layout XML is read from config under the metadata name, and it is
' upgraded and written back before callers such as AddCustomPages and TryGetHiddenFieldsInDxConfig
' read its items. Pages in Pages carry an IsActive flag that SelectPage keeps on exactly one page.
' The command properties only return the fields that InitCommands fills, so InitCommands must run
' before any view binds to them. Record navigation goes through the parent BasePartService, found
' on each call by _parentServiceGuid.
Imports System.IO
Imports Renlarex.Core.Data
Imports Renlarex.Core.Logging
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports Renlarex.Shared.ControlCenter.Controller.Tools
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.Presentation.MF.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports DC = Renlarex.Core.DataContainerAssigner
Imports System.Windows
Imports System.Windows.Controls
Imports Telerik.Windows.Controls
Imports Telerik.Windows.Media
Imports Renlarex.Shared
Imports Renlarex.Shared.Presentation
Imports DevExpress.Xpf.Core
Imports Renlarex.Shared.Presentation.Infrastructure.Tools
Imports DevExpress.Xpf.Grid
Imports System.Windows.Markup
Imports TT = Telerik.Windows.Controls.TransitionEffect

Namespace PartControls.DataEdit.View
Partial Friend Class DataEditPartViewModel
    Inherits PartViewModelBase
    Implements IDataServiceProvider, IAppServiceProvider, IAppLibraryProvider
#Region "Base"
    ''' <summary>
    ''' Lets the base class handle the change first, then raises OnFieldVisibilityChanged with only
    ''' the sender, so handlers see the state after the base update.
    ''' </summary>
    Protected Overrides Sub OnDialogDataFieldVisibilityChanged(sender As Object, e As [Shared].VisibilityChangedEventArgs)
        MyBase.OnDialogDataFieldVisibilityChanged(sender, e)
        RaiseEvent OnFieldVisibilityChanged(sender)
    End Sub
#End Region

#Region "DockLayoutConfig"
    ''' <summary>
    ''' Returns Nothing when there is no metadata or no stored layout, so callers can treat Nothing
    ''' as "no layout configured". LoadXml throws on malformed XML, and that exception is not caught
    ''' here.
    ''' </summary>
    Public Function TryGetDockLayoutConfigValueAsXmlDocument() As Xml.XmlDocument
        If Metadata Is Nothing Then Return Nothing
        ' The layout is stored per part, keyed by Metadata.Name.
        Dim layout = TryGetConfigValue(Metadata.Name)
        If String.IsNullOrEmpty(layout) Then Return Nothing
        Dim doc = New Xml.XmlDocument()
        doc.LoadXml(layout)

        'Versions-Update des Layouts
        If UpgradeLayout(doc) Then
            'Wenn das Layout aktualisiert wurde, speichern wir es in den config-Dateien
            SetConfigValue(Metadata.Name, doc.OuterXml)
        End If

        ' Once an upgraded layout is written back, it carries the new version, so later calls
        ' reach the "2" branch and do not save again.
        Return doc
    End Function

    ''' <summary>
    ''' Returns True only when the document was changed and must be persisted. Every other path
    ''' returns False: an up-to-date layout, a failed upgrade (Exit Function leaves the Boolean
    ''' default), an exception, or a version string no Case matches, such as "3", which falls out of
    ''' the Select.
    ''' </summary>
    Private Function UpgradeLayout(xmlDoc As Xml.XmlDocument) As Boolean
        If xmlDoc Is Nothing Then Return False

        Dim layoutVersion As String

        Try
            ' GetLayoutVersion may yield Nothing, which the first Case handles separately from the
            ' explicit "1".
            layoutVersion = xmlDoc.GetLayoutVersion
            Const CURRENT_VERSION As String = "2"

            Select Case layoutVersion
                ' A layout without a version is treated like version 1 and goes through the same
                ' 1-to-2 upgrade.
                Case Nothing 'Versions-Information nicht vorhanden (Read-Zugriff von VB kann null zurückgeben)
                    TraceLog.Logger.LogInformation("DataEdit.UpgradeLayout: Das Layout enthält keine LayoutVersion-Information.")
                    'Scenario: Layout ohne Versionsinformation
                    ' ==> alles vorhandene aus V1 soll auch weiter funktionieren
                    ' ==> es soll aber die Möglichkeit geboten werden, neue Eingenschaften von V2 einzusetzen
                    ' --> Alles Felder und Gruppen, die mit "$HiddentItems" als ParentCollection markiert sind, bekommen 
                    '     einen individuellen Eintrag in der Visibility-Section
                    Dim upgraded = ConfigUpgrade.UpgradeLayout_From1To2(xmlDoc)
                    ' A True result makes the caller write the upgraded XML back to config.
                    If upgraded = True Then
                        Return True ' Das Layout muss in die Config-Datei geschrieben werden.
                    Else
                        TraceLog.Logger.LogWarning("DataEdit.UpgradeLayout: Die Aktualisierung des Layouts ist fehlgeschlagen.")
                        ' Exit Function returns False, so a failed upgrade is not persisted and
                        ' the caller keeps the document as it was loaded or partly changed.
                        Exit Function
                    End If
                Case "1"
                    TraceLog.Logger.LogInformation("DataEdit.UpgradeLayout: Das Layout wird von Version {0} auf Version {1} aktualisiert.", layoutVersion, CURRENT_VERSION)
                    Dim upgraded = ConfigUpgrade.UpgradeLayout_From1To2(xmlDoc)
                    If upgraded Then
                        Return True
                    Else
                        TraceLog.Logger.LogWarning("DataEdit.UpgradeLayout: Die Aktualisierung des Layouts ist fehlgeschlagen.")
                        Exit Function
                    End If
                Case "2"
                    'Wir haben die aktuellste Version
                    TraceLog.Logger.LogInformation("DataEdit.UpgradeLayout: Das Layout ist auf dem aktuellen Stand {0}.", "2")
                    ' Returning False here stops the caller from rewriting an unchanged layout.
                    Return False ' Upgrade von Version 2 auf 2 -> Keine Speicherung einer neuen Layout-Version und Layout
            End Select

        Catch ex As Exception
            ' Any exception during the upgrade is logged and treated as "nothing to save" rather
            ' than passed to the caller.
            TraceLog.Logger.LogError("DataEdit.UpgradeLayout: Das Aktualisieren des Layouts auf den Stand {0} ist fehlgeschlafen: {1}", "2", ex.ToString)
            Return False
        End Try

    End Function
#End Region

#Region "CustomPages"
    ''' <summary>
    ''' Takes the layout from config, including any version upgrade, and hands it to the XmlDocument
    ''' overload, which ignores a Nothing layout.
    ''' </summary>
    Public Sub AddCustomPages()
        'Custom "Dummy" Pages auslesen
        Dim dockLayout As Xml.XmlDocument = TryGetDockLayoutConfigValueAsXmlDocument()
        AddCustomPages(dockLayout)
    End Sub

    ''' <summary>
    ''' Parses a raw layout string; malformed or empty XML makes LoadXml throw before any page is
    ''' added.
    ''' </summary>
    Public Sub AddCustomPages(xml As String)
        Dim dockLayout As Xml.XmlDocument = New Xml.XmlDocument()
        dockLayout.LoadXml(xml)
        AddCustomPages(dockLayout)
    End Sub

    ''' <summary>
    ''' Adds a page for each DocumentPanel in the layout whose derived page name is not yet in
    ''' Pages, so panels the user created in the docking UI get a page. Calling it again adds
    ''' nothing for pages that already exist.
    ''' </summary>
    Public Sub AddCustomPages(dockLayoutXml As Xml.XmlDocument)
        If dockLayoutXml Is Nothing Then Exit Sub
        Dim items As Xml.XmlElement = dockLayoutXml.GetItemsElement()

        ' Only direct children of the items element are looked at; other item types are skipped by
        ' the TypeName check below.
        For Each element As Xml.XmlElement In items.ChildNodes
            Dim typeName = element.GetTextOfChildNodeWithAttributeName("TypeName")
            If typeName <> "DocumentPanel" Then Continue For

            Dim panelName As String = element.GetName
            Dim caption As String

            'find pagePosition in pages where page.name = pageName
            Dim pageName As String = ""
            ' The page name is the panel name up to the marker, e.g. "Orders_Page1" gives "Orders"
            ' and "Orders_DetailPage" also gives "Orders", so both panels map to one page. A name
            ' with neither marker leaves pageName empty, and it is matched as "".
            If panelName.IndexOf("_Page", StringComparison.Ordinal) > -1 Then
                pageName = panelName.Substring(0, panelName.IndexOf("_Page", StringComparison.Ordinal))
            ElseIf panelName.IndexOf("_DetailPage", StringComparison.Ordinal) > -1 Then
                pageName = panelName.Substring(0, panelName.IndexOf("_DetailPage", StringComparison.Ordinal))
            End If

            ' Matching is by exact page name; -1 means no page of that name exists yet.
            Dim pagePosition As Integer = Pages.FindIndex(Function(page) page.Name = pageName)
            'Page exists?
            If pagePosition = -1 Then
                'Page doesn't exist => create and add page
                caption = element.GetTextOfChildNodeWithAttributeName("Caption")

                Dim customPageMetadata As New DataPartPage()

                ' The new page's position is one past the current count, e.g. with 3 pages it gets
                ' 4, placing it after the existing ones.
                customPageMetadata.Position = Pages.Count + 1
                customPageMetadata.Name = pageName
                customPageMetadata.Title = caption
                customPageMetadata.Layout = New PartLayout

                Dim newPage = New DataEditPage(customPageMetadata, Me) With {.IsCustomPage = True}

                ' Counted before the Add, so the new page is not included: with 5 pages of which 2
                ' are not DetailVisible, it gets index 2.
                newPage.DetailTabPageIndex = pages.Where(Function(page) Not page.DetailVisible).Count()
                Pages.Add(newPage)
            End If
        Next 'LayoutItems
    End Sub

    ''' <summary>
    ''' Creates a page for the docking UI's "create panel" action and returns it already active.
    ''' When the details group is shown, a detail field group named pageName plus
    ''' "_NeueDetailGruppe1" is registered in Metadata first, so the page has a group to hold detail
    ''' content.
    ''' </summary>
    Public Function AddCustomPageManual(pageName As String) As DataEditPage
        Dim customPageMetadata As New DataPartPage()

        customPageMetadata.Position = 1
        customPageMetadata.Name = pageName
        customPageMetadata.Title = My.Resources.Resources.MenuItemCreatePanel
        customPageMetadata.Layout = New PartLayout

        Dim groupMetadata As DataPartFieldGroup = Nothing
        Dim fieldMetadata As DataEditPartField = Nothing

        If IsDetailsGroupVisible Then
            ' Add a DataPartFiledGroup (Detail-Gruppe)
            AddCustomPageGroupMetadata(pageName, groupMetadata, "_NeueDetailGruppe1", True)
        End If

        ' These collections exist only to satisfy AddPage's parameters; nothing here reads them
        ' after the call.
        Dim invisibleGroups As Dictionary(Of String, DataEditField) = New Dictionary(Of String, DataEditField)()
        Dim fieldsToDispose As List(Of DataEditField) = New List(Of DataEditField)()
        Dim prefetchTasks As New List(Of Task)(50)
        Dim newParts = New HashSet(Of String)

        ' IsCustomPage is set right after creation, before AddPage, unlike AddCustomPages, which
        ' sets it in the constructor initializer.
        Dim page = CreatePage(customPageMetadata)
        page.IsCustomPage = True
        AddPage(page,
                    invisibleGroups,
                    fieldsToDispose,
                    Presenter.Dispatcher,
                    newParts,
                    prefetchTasks)

        page.IsActive = True
        ' Derived from Pages.Count after AddPage ran, e.g. 4 pages give index 3.
        page.DetailTabPageIndex = Pages.Count - 1
        Return page
    End Function


    ''' <summary>
    ''' Reuses a group already in Metadata.FieldGroups under the combined name, e.g. "Orders" +
    ''' "_NeueDetailGruppe1", so repeated calls do not add duplicates. A new group is placed first
    ''' (Position 1), at Level 1 for a detail group and 0 otherwise, with a border.
    ''' </summary>
    Private Sub AddCustomPageGroupMetadata(pageName As String, ByRef groupMetadata As DataPartFieldGroup, nameSuffix As String, isDetail As Boolean)
        Dim groupName As String = pageName + nameSuffix


        groupMetadata = Metadata.FieldGroups.TryGetItem(groupName)
        If groupMetadata Is Nothing Then
            groupMetadata = New DataPartFieldGroup With {
                .Name = groupName,
                .Title = My.Resources.CustomDockingLocalizer_NewGroupCaption,
                .PageName = pageName,
                .Position = 1,
                .Level = If(isDetail, 1, 0),
                .ShowBorder = True
            }
            ' Adding the group to the shared metadata makes it visible to everything else that
            ' reads Metadata.FieldGroups, not just this page.
            Metadata.FieldGroups.Add(groupMetadata)
        End If
    End Sub

    ''' <summary>
    ''' Same reuse-or-create pattern for a field, keyed by pageName plus nameSuffix. A new field is
    ''' a read-only CHAR display field with placeholder title and default text, skipped by tab
    ''' navigation and assigned to groupName.
    ''' </summary>
    Private Sub AddCustomPageFieldMetadata(pageName As String, groupName As String, ByRef fieldMetadata As DataEditPartField, nameSuffix As String)
        Dim fieldName As String = pageName + nameSuffix
        fieldMetadata = Metadata.Fields.TryGetItem(fieldName)

        If fieldMetadata Is Nothing Then
            fieldMetadata = New DataEditPartField With {
                .Position = 1,
                .Type = UserInterfaceFieldType.Display,
                .DataType = DataTypeDataRecord.CHAR,
                .Name = fieldName,
                .Title = "Beispiel",
                .DefaultValue = "Bitte entfernen",
                .IsReadOnly = True,
                .GroupName = groupName,
                .IsTabStop = False
            }
            ' The field is registered in the shared Metadata.Fields, so it stays there for the
            ' rest of the part's life.
            Metadata.Fields.Add(fieldMetadata)
        End If
    End Sub
#End Region

#Region "HiddenFields"

    ''' <summary>
    ''' Returns the names of fields the layout hides. With no layout, the metadata decides: a field
    ''' is hidden when its Position is 0 or less. With a layout, a field is hidden when the layout
    ''' puts it under "$HiddenItems" or under a container that is itself hidden. Returns Nothing on
    ''' any error, which callers must tell apart from an empty set.
    ''' </summary>
    Public Function TryGetHiddenFieldsInDxConfig(dockLayoutXml As Xml.XmlDocument) As HashSet(Of String)
        Dim hiddenFieldsForVisibility = New HashSet(Of String)

        If dockLayoutXml Is Nothing Then
            'Es gibt kein Visibility-Layout => Hole mir alle fehlenden Felder aus den Metadaten
            For Each field In Metadata.Fields.Where(
                            Function(f) f.Type <> UserInterfaceFieldType.Hidden AndAlso
                                        f.Type <> UserInterfaceFieldType.BusinessLink AndAlso
                                        f.Type <> UserInterfaceFieldType.Key AndAlso
                                        f.Name IsNot Nothing)

                If field.Position <= 0 Then
                    hiddenFieldsForVisibility.Add(field.Name)
                End If
            Next
            Return hiddenFieldsForVisibility
        End If

        Try
            ' Collects hidden groups and panels so their children can be marked hidden as well.
            ' This relies on a parent element appearing before its children: a field listed before
            ' its hidden parent group is not caught.
            Dim hiddenContainers As HashSet(Of String) = New HashSet(Of String)
            Dim items As Xml.XmlElement = dockLayoutXml.GetItemsElement()

            For Each element As Xml.XmlElement In items.ChildNodes
                Dim parentName As String = element.GetParentName()
                Dim parentCollectionName As String = element.GetTextOfChildNodeWithAttributeName("ParentCollectionName")
                'Wird das Feld unter "HiddenItems" einsortiert?
                If parentCollectionName = "$HiddenItems" OrElse hiddenContainers.Contains(parentName) Then
                    Dim name As String = element.GetName
                    If String.IsNullOrWhiteSpace(name) Then Continue For
                    Dim typeName As String = element.GetTextOfChildNodeWithAttributeName("TypeName")

                    ' Only LayoutControlItem elements count as fields. Any other type is recorded
                    ' as a container, so hiding spreads down through nested groups.
                    If typeName = "LayoutControlItem" Then
                        hiddenFieldsForVisibility.Add(name)
                    Else
                        hiddenContainers.Add(name)
                    End If
                End If
            Next
            Return hiddenFieldsForVisibility
        Catch ex As Exception
            TraceLog.Logger.LogError(ex, NameOf(TryGetHiddenFieldsInDxConfig))
            ' Nothing, not an empty set, marks a layout that could not be read.
            Return Nothing
        End Try
    End Function
#End Region

#Region "Group-Referencing"
    'Scenario: Ein FieldControl für ein MultiEdit-Feld befindet sich in einer Detailgruppe,
    '          bevor das Panel mit der Gruppe auf diesem Tab docked ist,
    '          gibt es keine aktive DataContext-Bindung ans MultiEdit-Feld. Das DevExpress-GroupControl
    '          setzt als Designproperty eine temporäre ViewModel für diese Gruppe ein.
    '          Die Anbindung geschieht erst beim docking (bindieng der entsprechenden ViewModel)
    Public Sub LinkDetailGroups()
        ' Moves the detail field controls collected in DetailDataFieldControls to the matching
        ' multi-edit view models. It handles only multi-edit fields that are also present in
        ' DataFields and whose name has collected controls.
        If MultiDataEditFields IsNot Nothing AndAlso DetailDataFieldControls IsNot Nothing Then
            For Each fieldKey In MultiDataEditFields
                If DataFields.ContainsKey(fieldKey.Key.ToString()) Then
                    Dim field = TryCast(fieldKey.Value, DataFieldMultiEdit.DataFieldMultiEditViewModel)
                    If field IsNot Nothing AndAlso DetailDataFieldControls.ContainsKey(field.Name) Then
                        For Each control In DetailDataFieldControls(field.Name)
                            ' Duplicates are detected by control value, so the same control
                            ' registered twice under another key is not added again. An existing
                            ' key with a different control would make Add throw.
                            If Not field.DetailDataFieldControls.ContainsValue(control.Value) Then
                                field.DetailDataFieldControls.Add(control.Key, control.Value)
                            End If
                        Next
                    End If
                End If
            Next fieldKey

            ' The shared collection is cleared after the transfer, so the next call hands over
            ' only controls collected since then.
            DetailDataFieldControls.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Forwards a detail group's expand or collapse on pageName to every registered multi-edit
    ''' field. An exception from one field is logged and stops the loop, so later fields are not
    ''' notified.
    ''' </summary>
    Public Sub NotifyDetailGroupExpandedChanged(pageName As String, expanded As Boolean)
        Try
            If MultiDataEditFields IsNot Nothing Then
                For Each fieldKey In MultiDataEditFields
                    If DataFields.ContainsKey(fieldKey.Key.ToString()) Then
                        Dim field = TryCast(fieldKey.Value, DataFieldMultiEdit.DataFieldMultiEditViewModel)
                        If field IsNot Nothing Then
                            field.NotifyDetailGroupExpandedChanged(pageName, expanded)
                        End If
                    End If
                Next fieldKey
            End If
        Catch ex As Exception
            TraceLog.Logger.LogError(ex, NameOf(NotifyDetailGroupExpandedChanged))
        End Try
    End Sub
#End Region

#Region "Commands"
    ''' <summary>
    ''' The command properties below return the fields set by InitCommands and are Nothing until it
    ''' has run.
    ''' </summary>
    Public ReadOnly Property PreviousRecordCommand() As DelegateCommand
        Get
            Return _previousRecordCommand
        End Get
    End Property
    Public ReadOnly Property NextRecordCommand() As DelegateCommand
        Get
            Return _nextRecordCommand
        End Get
    End Property
    Public ReadOnly Property SaveCommand() As DelegateCommand
        Get
            Return _saveCommand
        End Get
    End Property
    Public ReadOnly Property SaveAndCloseCommand() As DelegateCommand
        Get
            Return _saveAndCloseCommand
        End Get
    End Property
    Public ReadOnly Property AbortCommand() As DelegateCommand
        Get
            Return _abortCommand
        End Get
    End Property
    Public ReadOnly Property SwitchConfigModeOnCommand() As DelegateCommand
        Get
            Return _switchConfigModeOnCommand
        End Get
    End Property
    Public ReadOnly Property SwitchConfigModeOffCommand() As DelegateCommand
        Get
            Return _switchConfigModeOffCommand
        End Get
    End Property
    Public ReadOnly Property SwitchConfigProfiModeOnCommand() As DelegateCommand
        Get
            Return _switchConfigProfiModeOnCommand
        End Get
    End Property
    Public ReadOnly Property SwitchConfigProfiModeOffCommand() As DelegateCommand
        Get
            Return _switchConfigProfiModeOffCommand
        End Get
    End Property
    Public ReadOnly Property SaveOrRestoreConfigCommand() As DelegateCommand
        Get
            Return _saveOrRestoreConfigCommand
        End Get
    End Property
    Public ReadOnly Property MinimizeInControlBoxCommand() As DelegateCommand
        Get
            Return _minimizeInControlBoxCommand
        End Get
    End Property
    Public ReadOnly Property MaximizeInControlBoxCommand() As DelegateCommand
        Get
            Return _maximizeInControlBoxCommand
        End Get
    End Property
    Public ReadOnly Property CloseInControlBoxCommand() As DelegateCommand
        Get
            Return _closeInControlBoxCommand
        End Get
    End Property
    Public ReadOnly Property SaveConfigCommand() As DelegateCommand
        Get
            Return _saveConfigCommand
        End Get
    End Property
    Public ReadOnly Property LoadConfigCommand() As DelegateCommand
        Get
            Return _loadConfigCommand
        End Get
    End Property
    Public ReadOnly Property ButtonShortcutTriggeredCommand() As DelegateCommand
        Get
            Return _buttonShortcutTriggeredCommand
        End Get
    End Property

    ''' <summary>
    ''' Entering config mode always clears profi mode, so config mode starts in the non-profi
    ''' variant.
    ''' </summary>
    Private Sub OnSwitchConfigModeOn(ByVal parameters As Object)
        IsConfigMode = True
        IsConfigProfiMode = False
    End Sub

    ''' <summary>
    ''' Leaving config mode also ends profi mode, so profi mode is never left on without config mode
    ''' through this command.
    ''' </summary>
    Private Sub OnSwitchConfigModeOff(ByVal parameters As Object)
        IsConfigMode = False
        IsConfigProfiMode = False
    End Sub

    ''' <summary>
    ''' Sets only the profi flag and leaves IsConfigMode as it is.
    ''' </summary>
    Private Sub OnSwitchConfigProfiModeOn(ByVal parameters As Object)
        IsConfigProfiMode = True
    End Sub

    Private Sub OnSwitchConfigProfiModeOff(ByVal parameters As Object)
        IsConfigProfiMode = False
    End Sub

    Private Sub OnSaveOrRestoreConfig(ByVal parameters As Object)
        ConfigModeStart()
    End Sub

    Private Sub OnMinimizeInControlBox(ByVal parameters As Object)
        _presenter.MinimizeDialog()
    End Sub

    Private Sub OnMaximizeInControlBox(ByVal parameters As Object)
        _presenter.MaximizeDialog()
    End Sub

    Private Sub OnCloseInControlBox(ByVal parameters As Object)
        ' While the presenter is busy, closing is refused and the user gets a busy notification
        ' instead.
        If _presenter.IsBusy = True Then
            _presenter.ShowWindowsNotification(PartHelperPublic.GetMessageBusy(Presenter.Metadata))
        Else
            _presenter.CloseDialog()
        End If
    End Sub

    Private Sub OnLoadConfigCommand(ByVal parameters As Object)
    End Sub

    Private Sub OnSaveConfigCommand(ByVal parameters As Object)
    End Sub

    ''' <summary>
    ''' Runs a function bound to a keyboard shortcut under the same enabling rules as the context
    ''' menu. The current part is passed as the only selection, in single-selection mode. Parameters
    ''' that are not a [Function] are ignored.
    ''' </summary>
    Private Sub OnButtonShortcutTriggered(ByVal parameters As Object)
        Dim f As [Function]
        f = TryCast(parameters, [Function])
        If f Is Nothing Then Exit Sub
        Dim enableMenuItem As Boolean = False
        Dim reason As String = String.Empty
        Dim keyFields As List(Of String) = GetKeyFields()
        Dim selectedPartViewModels = New List(Of DataEditPartViewModel)
        selectedPartViewModels.Add(Me)
        If PartHelper.ShouldEnableContextMenuItem(_presenter.MyMetadata.Fields, _presenter.MyMetadata.FunctionSet.Functions, f, keyFields, selectedPartViewModels, ContextMenuManager.SelectionUnit.SingleSelection, PartType.DataEdit, _presenter.MyMetadata.FunctionSetActivationList, enableMenuItem, reason, False) Then
            ' Pending edits are pushed from the view into the model before the function runs, so
            ' it works with the values currently shown.
            Me.RaiseUpdateSourceFromView()
            ExecuteMenuFunction(f)
        End If
    End Sub
#End Region

#Region "Custom commands"
    ''' <summary>
    ''' Parameter1: Name of Function to disable
    ''' Parameter2: Enabled (yes or no?)
    ''' </summary>
    ''' <param name="functionName"></param>
    ''' <param name="enable"></param>
    ''' <remarks></remarks>
    Friend Event EnableChildFunctionEvent As EnableChildFunctionEventEventHandler
    ''' <summary>
    ''' Raises EnableChildFunctionEvent with the function name and the requested enabled state.
    ''' </summary>
    Friend Sub OnEnableChildFunction(functionName As String, enable As Boolean)
        RaiseEvent EnableChildFunctionEvent(functionName, enable)
    End Sub

    Friend Function IsFunctionButtonEnabled(functionName As String) As Boolean
        ' With no presenter, every function button counts as disabled.
        Return If(_presenter?.IsFunctionButtonEnabled(functionName), False)
    End Function
#End Region

#Region "Commands"

    ''' <summary>
    ''' All command fields are created here. Only previous and next record get a can-execute check,
    ''' so their buttons follow the parent service's key availability.
    ''' </summary>
    Private Sub InitCommands()
        _saveCommand = New DelegateCommand(AddressOf OnSave)
        _saveAndCloseCommand = New DelegateCommand(AddressOf OnSaveAndClose)
        _abortCommand = New DelegateCommand(AddressOf OnAbort)
        _switchConfigModeOnCommand = New DelegateCommand(AddressOf OnSwitchConfigModeOn)
        _switchConfigModeOffCommand = New DelegateCommand(AddressOf OnSwitchConfigModeOff)
        _switchConfigProfiModeOnCommand = New DelegateCommand(AddressOf OnSwitchConfigProfiModeOn)
        _switchConfigProfiModeOffCommand = New DelegateCommand(AddressOf OnSwitchConfigProfiModeOff)
        _loadConfigCommand = New DelegateCommand(AddressOf OnLoadConfigCommand)
        _saveConfigCommand = New DelegateCommand(AddressOf OnSaveConfigCommand)
        _saveOrRestoreConfigCommand = New DelegateCommand(AddressOf OnSaveOrRestoreConfig)
        _minimizeInControlBoxCommand = New DelegateCommand(AddressOf OnMinimizeInControlBox)
        _maximizeInControlBoxCommand = New DelegateCommand(AddressOf OnMaximizeInControlBox)
        _closeInControlBoxCommand = New DelegateCommand(AddressOf OnCloseInControlBox)
        _buttonShortcutTriggeredCommand = New DelegateCommand(AddressOf OnButtonShortcutTriggered)

        _previousRecordCommand = New DelegateCommand(AddressOf OnPreviousRecord, AddressOf OnCanExecutePreviousRecord)
        _nextRecordCommand = New DelegateCommand(AddressOf OnNextRecord, AddressOf OnCanExecuteNextRecord)
    End Sub

    ''' <summary>
    ''' The parent service is looked up on each query by _parentServiceGuid. A missing service
    ''' disables navigation instead of failing.
    ''' </summary>
    Private Function OnCanExecutePreviousRecord(parameters As Object) As Boolean
        Dim service As BasePartService = ServiceManager.Current.GetService(Of BasePartService)(_parentServiceGuid)
        Return service IsNot Nothing AndAlso service.HasPreviousKey
    End Function
    Private Function OnCanExecuteNextRecord(parameters As Object) As Boolean
        Dim service As BasePartService = ServiceManager.Current.GetService(Of BasePartService)(_parentServiceGuid)
        Return service IsNot Nothing AndAlso service.HasNextKey
    End Function
    ''' <summary>
    ''' The service builds the previous key set first, then the click flags are set so that only one
    ''' direction is marked. Update(False, False) then reloads the dialog, and is skipped without a
    ''' presenter.
    ''' </summary>
    Private Sub OnPreviousRecord(ByVal parameters As Object)
        If ServiceManager.Current.GetService(Of BasePartService)(_parentServiceGuid) IsNot Nothing Then
            ServiceManager.Current.GetService(Of BasePartService)(_parentServiceGuid).BuildPreviousKeySet()
            IsPreviousClicked = True
            IsNextClicked = False
            If Presenter IsNot Nothing Then Presenter.Update(False, False)
        End If
    End Sub

    ''' <summary>
    ''' Mirror of OnPreviousRecord for the next key set, setting IsNextClicked and clearing
    ''' IsPreviousClicked.
    ''' </summary>
    Private Sub OnNextRecord(ByVal parameters As Object)
        If ServiceManager.Current.GetService(Of BasePartService)(_parentServiceGuid) IsNot Nothing Then
            ServiceManager.Current.GetService(Of BasePartService)(_parentServiceGuid).BuildNextKeySet()
            IsNextClicked = True
            IsPreviousClicked = False
            If Presenter IsNot Nothing Then Presenter.Update(False, False)
        End If
    End Sub

    ''' <summary>
    ''' Starts a new record only after the current one saves. On failure the fields, template and
    ''' focus stay unchanged, and False is returned so the caller can keep the user on the unsaved
    ''' record.
    ''' </summary>
    Private Function NewRecord() As Boolean
        Dim success As Boolean = SaveRecord(True, True)
        If success Then
            ' Passes whether the dialog is in Create state, so the fields can reset themselves to
            ' match.
            DataFields.OnSaveOrDiscard(State = DialogState.Create)
            LoadRecordTemplate()
            SetFirstFocus()
        End If
        Return success
    End Function

#End Region

#Region "SetFirstFocus"

    ''' <summary>
    ''' Selects the first page before moving focus to the first edit field.
    ''' </summary>
    Public Sub SetFirstFocus()
        SelectFirstPage()
        GotoFirstEditField()
    End Sub

    Public Sub SelectFirstPage()
        ' First throws when Pages is empty, so at least one page must exist before this is called.
        SelectPage(Pages.First)
    End Sub

    ''' <summary>
    ''' Marks exactly the passed page as active by reference and clears IsActive on every other
    ''' page. A Nothing argument changes nothing.
    ''' </summary>
    Public Sub SelectPage(pageToSelect As DataEditPage)
        If pageToSelect Is Nothing Then Exit Sub
        Dim group As DataEditPage
        For Each group In Pages
            group.IsActive = ReferenceEquals(group, pageToSelect)
        Next

        If IsDetailsGroupVisible Then
            ' The detail-visible flag is only updated when the details group is shown; otherwise
            ' it keeps its previous value.
            IsActivePageDetailVisible = GetSelectedPage().DetailVisible
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing both when there are no pages and when none is active.
    ''' </summary>
    Private Function GetSelectedPage() As DataEditPage
        If Pages.Count = 0 Then Return Nothing
        Return Pages.FirstOrDefault(Function(s) s.IsActive)
    End Function

#End Region

End Class
End Namespace
