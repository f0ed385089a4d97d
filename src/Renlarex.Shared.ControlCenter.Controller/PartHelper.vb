' Shared helper routines for the control-center parts. They read field lists from list, chart and
' pivot parts, fill primary and secondary button bars from a function set plus export and settings
' entries, and route those entries' clicks to list, tree and data-edit views. Other routines copy
' and clone data containers, build data requests with filters and key segments, run dynamic menus,
' data services and a numbered host call protocol, and fill report event parameters. Nothing here
' holds state between calls. The button-bar routines build on a cleared or existing bar, and the
' click handlers rely on the Tag each button was given when it was added.
Imports System.IO
Imports System.Threading
Imports System.Windows.Controls
Imports Renlarex.Core.Data
Imports Renlarex.Core.Logging
Imports Renlarex.Core.Tools
Imports Renlarex.Shared.ControlCenter.Controller.PartControls
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit.View
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List.Dialogs.ListPartConfiguration
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List.View
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Selection.View
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Tree.View
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.StateChangedEventArgs
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Dialogs
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.RealTimeData.Common.MacroInterpreter
Imports Renlarex.Shared.SData.Client.Core
Imports Renlarex.Shared.SData.Serialization
Imports Renlarex.Shared.Wpf.DragDock

''' <summary>
''' Holds only Shared members and is Friend, so code in the same assembly reaches it through the
''' class name.
''' </summary>
Friend NotInheritable Class PartHelper

    ''' <summary>
    ''' Private and empty so the helper cannot be instantiated; every member is called through the
    ''' class name.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Returns the Fields collection of a ListPart, ChartPart or PivotPart. A Nothing part and any
    ''' other part type give Nothing, so callers must check the result. With clone set, the
    ''' collection's own Clone result is returned instead of the part's collection.
    ''' </summary>
    Public Shared Function GetFields(part As Part, Optional clone As Boolean = False) As IEnumerable(Of FieldElement)
        Dim fields As IEnumerable(Of FieldElement) = Nothing

        If part Is Nothing Then Return fields

        If TypeOf part Is ListPart Then
            If clone Then
                fields = DirectCast(part, ListPart).Fields.Clone()
            Else
                fields = DirectCast(part, ListPart).Fields
            End If
        ElseIf TypeOf part Is ChartPart Then
            If clone Then
                fields = DirectCast(part, ChartPart).Fields.Clone()
            Else
                fields = DirectCast(part, ChartPart).Fields
            End If
        ElseIf TypeOf part Is PivotPart Then
            If clone Then
                fields = DirectCast(part, PivotPart).Fields.Clone()
            Else
                fields = DirectCast(part, PivotPart).Fields
            End If
        End If

        Return fields
    End Function

    ''' <summary>
    ''' Looks up a field by name through TryGetItem on the same three part types as GetFields. A
    ''' Nothing part or any other part type yields Nothing; otherwise the result is whatever
    ''' TryGetItem returns.
    ''' </summary>
    Public Shared Function TryGetField(part As Part, name As String) As FieldElement
        Dim field As FieldElement = Nothing

        If part Is Nothing Then Return field

        If TypeOf part Is ListPart Then
            field = DirectCast(part, ListPart).Fields.TryGetItem(name)
        ElseIf TypeOf part Is ChartPart Then
            field = DirectCast(part, ChartPart).Fields.TryGetItem(name)
        ElseIf TypeOf part Is PivotPart Then
            field = DirectCast(part, PivotPart).Fields.TryGetItem(name)
        End If

        Return field
    End Function

    ''' <summary>
    ''' Finds the parent grid named ControlCenterGrid.
    ''' </summary>
    Friend Shared Function FindControlCenterGrid(source As System.Windows.DependencyObject) As Grid
        ' Climbs the visual tree one Grid at a time: each pass asks TryFindParent for the next
        ' Grid above source and stops at the first one named ControlCenterGrid. When no further
        ' Grid exists, panel becomes Nothing, which also ends the loop, so the result is Nothing
        ' rather than the last Grid seen.
        Dim panel As Grid = Nothing

        While Not source Is Nothing
            panel = Tools.UIHelper.TryFindParent(Of Grid)(source)
            If Not panel Is Nothing AndAlso panel.Name = "ControlCenterGrid" Then Exit While
            source = panel
        End While

        Return panel
    End Function

    ''' <summary>
    ''' Removes not allowed functions listed in NotAllowedFunctionCallTypes-parameter from the specified
    ''' functionSet. Used to avoid unlimited recursive macro loops.
    ''' </summary>
    Friend Shared Sub RemoveNotAllowedFunctions(functionSet As FunctionSet, notAllowedCallTypes As List(Of FunctionCallType))
        ' Nothing for the call types, the set or its function list leaves the set unchanged.
        If notAllowedCallTypes Is Nothing Then
            Exit Sub
        End If
        If functionSet Is Nothing Then
            Exit Sub
        End If
        If functionSet.Functions Is Nothing Then
            Exit Sub
        End If
        ' Find all function names that should be removed
        Dim removedFunctionNames As New List(Of String)
        ' Walks backwards so RemoveAt only shifts items that were already visited. Example: with
        ' functions A, B, C where only B has a forbidden call type, i runs 2, 1, 0, and removing B
        ' at index 1 still leaves A at index 0 to be checked.
        For i As Int32 = functionSet.Functions.Count - 1 To 0 Step -1
            Dim checkingFunction As [Function] = functionSet.Functions(i)
            If checkingFunction Is Nothing Then
                Continue For
            End If
            If checkingFunction.FunctionCall Is Nothing Then
                Continue For
            End If
            If Not notAllowedCallTypes.Contains(checkingFunction.FunctionCall.Type) Then
                Continue For
            End If
            functionSet.Functions.RemoveAt(i)
            ' Names are collected for the second pass; a Nothing entry or a function without a
            ' FunctionCall is never removed here.
            removedFunctionNames.Add(checkingFunction.Name)
        Next
        ' Find all to removed functions as executed macro (execute function) that should also be
        ' removed
        For i As Int32 = functionSet.Functions.Count - 1 To 0 Step -1
            ' Again backwards, because a match removes index i. Example: if A was removed above
            ' and function B executes a macro whose CallContextMenu command names A as its first
            ' parameter, B is removed too. Names removed in this pass are not added to
            ' removedFunctionNames, so only direct references to functions from the first pass are
            ' followed.
            Dim checkingFunction As [Function] = functionSet.Functions(i)
            If checkingFunction Is Nothing Then
                Continue For
            End If
            If checkingFunction.FunctionCall Is Nothing Then
                Continue For
            End If
            If checkingFunction.FunctionCall.Type <> FunctionCallType.ExecuteMacro Then
                Continue For
            End If
            If checkingFunction.ExecuteMacro Is Nothing Then
                Continue For
            End If
            If checkingFunction.ExecuteMacro.Count = 0 Then
                Continue For
            End If
            ' Only CallContextMenu macros with a non-blank first parameter are compared. The first
            ' macro that names a removed function removes the whole function, and Exit For then
            ' leaves the macro loop so index i is not removed twice.
            For Each executedMacro As Macro In checkingFunction.ExecuteMacro
                If executedMacro.Command <> MacroCommand.CallContextMenu Then
                    Continue For
                End If
                If executedMacro.Parameters.Count = 0 Then
                    Continue For
                End If
                If String.IsNullOrWhiteSpace(executedMacro.Parameters(0).Value) Then
                    Continue For
                End If
                If removedFunctionNames.Contains(executedMacro.Parameters(0).Value) Then
                    functionSet.Functions.RemoveAt(i)
                    Exit For
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Tells whether a value of the given simple type counts as set: Nothing never does, and each
    ''' data type has its own test in the cases below.
    ''' </summary>
    Private Shared Function ShouldEnableValue(dataType As DataTypeSimple, value As Object) As Boolean
        If value IsNot Nothing Then
            Select Case dataType
                Case DataTypeSimple.Time
                    ' A time counts as unset when its text is empty or exactly 00:00:00; any other
                    ' text, including 00:00, counts as set.
                    Return Not (String.IsNullOrEmpty(value.ToString) OrElse value.ToString.Equals("00:00:00"))
                Case DataTypeSimple.Boolean
                    ' Convert.ToBoolean with the invariant culture accepts Boolean values, numbers
                    ' (non-zero is True) and the texts True or False; other texts throw a
                    ' FormatException.
                    Return Convert.ToBoolean(value, System.Globalization.CultureInfo.InvariantCulture)
                Case DataTypeSimple.Decimal, DataTypeSimple.Integer, DataTypeSimple.Decimal
                    ' Numbers are converted to Int32 first, which rounds: 0.4 becomes 0 and is
                    ' off, while 0.6 becomes 1 and is on. Negative numbers are always off, and
                    ' values outside the Int32 range throw an OverflowException.
                    Return Convert.ToInt32(value, System.Globalization.CultureInfo.InvariantCulture) > 0
                Case DataTypeSimple.Date, DataTypeSimple.DateTime
                    Dim dtValue As Date = Convert.ToDateTime(value, System.Globalization.CultureInfo.InvariantCulture)
                    ' Not has lower precedence than = in Visual Basic, so this returns exactly the
                    ' result of DateTimeHelper.IsValidDate.
                    Return Not DateTimeHelper.IsValidDate(dtValue) = False
                Case Else
                    ' Any other type counts as set as soon as its text is non-empty.
                    Return Not String.IsNullOrEmpty(value.ToString)
            End Select
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Fills the ButtonBar control (not ButtonBar2). The bar is cleared and marked as having data,
    ''' then gets one button per function with a ButtonPosition above 0, in the set's own order.
    ''' After that, the matching AddExportItems overload appends the export buttons, sets the
    ''' selection state and refreshes the bar.
    ''' </summary>
    Friend Shared Sub ArrangeSecondaryButtons(host As IHost, functionSet As FunctionSet, exportButtons As IEnumerable(Of ExportButtonConfig), buttonBar1 As Controls.ButtonBar.ButtonBar, selectionState As ContextMenuManager.SelectionUnit)
        buttonBar1.Clear()
        buttonBar1.ParentHasData = True

        If functionSet IsNot Nothing Then
            For Each item As [Function] In functionSet.Functions
                If item.ButtonPosition > 0 Then
                    ' GetIconImageSource falls back to built-in images when the function has no
                    ' icon path.
                    buttonBar1.AddButton(New Controls.ButtonBar.Button(GetIconImageSource(host, item.KeyValue, item.Icon), item))
                End If
            Next
        End If

        AddExportItems(host, exportButtons, buttonBar1, selectionState)
    End Sub

    ''' <summary>
    ''' Shorthand that leaves export items out of the hamburger menu.
    ''' </summary>
    Friend Shared Sub ArrangeSecondaryButtons(host As IHost, functionSetKeyValue As String, functionSet As FunctionSet, selectionState As ContextMenuManager.SelectionUnit, buttonBar As Controls.ButtonBar2.ButtonBar)

        ArrangeSecondaryButtons(host, functionSetKeyValue, functionSet, selectionState, buttonBar, False)
    End Sub

    ''' <summary>
    ''' Shorthand that clears the bar first and builds buttons with useFunctionSetKeyValue False.
    ''' </summary>
    Friend Shared Sub ArrangeSecondaryButtons(host As IHost, functionSetKeyValue As String, functionSet As FunctionSet, selectionState As ContextMenuManager.SelectionUnit, buttonBar As Controls.ButtonBar2.ButtonBar, addExportItemsToHamburgerMenu As Boolean)
        ArrangeSecondaryButtons(host, functionSetKeyValue, functionSet, selectionState, buttonBar, addExportItemsToHamburgerMenu, True, False)
    End Sub

    ''' <summary>
    ''' Builds the non-primary part of a ButtonBar2 from the function set. Only functions that are
    ''' not primary buttons and have a ButtonPosition or OrderPosition above 0 are shown, sorted by
    ''' OrderPosition. A function with ButtonPosition 3 and OrderPosition 0 is therefore included
    ''' and sorts before one with OrderPosition 1. With clearButtonbar False, the new entries are
    ''' appended to whatever the bar already holds.
    ''' </summary>
    Friend Shared Sub ArrangeSecondaryButtons(host As IHost, functionSetKeyValue As String, functionSet As FunctionSet, selectionState As ContextMenuManager.SelectionUnit, buttonBar As Controls.ButtonBar2.ButtonBar, addExportItemsToHamburgerMenu As Boolean, clearButtonbar As Boolean, useFunctionSetKeyValue As Boolean)
        Dim endGroupFunction As New [Function]()

        If clearButtonbar = True Then
            buttonBar.ViewModel.Clear()
        End If

        buttonBar.ViewModel.ParentHasData = True

        If functionSet IsNot Nothing Then
            ' Top-level entries go in a first pass and entries with a Parent in a second, so each
            ' parent entry is already in the view model when AddSubButton attaches a child to it
            ' by name.
            For Each item As [Function] In (From f In functionSet.Functions Where Not f.IsPrimaryButton AndAlso String.IsNullOrEmpty(f.Parent) AndAlso (f.ButtonPosition > 0 OrElse f.OrderPosition > 0) Order By f.OrderPosition)
                AddButtonByFunction(host, buttonBar.ViewModel, item, useFunctionSetKeyValue)
            Next

            For Each item As [Function] In (From f In functionSet.Functions Where Not f.IsPrimaryButton AndAlso Not String.IsNullOrEmpty(f.Parent) AndAlso (f.ButtonPosition > 0 OrElse f.OrderPosition > 0) Order By f.OrderPosition)
                AddButtonByFunction(host, buttonBar.ViewModel, item, useFunctionSetKeyValue)
            Next
        End If

        ' The separator is added only when at least one button exists, so an empty bar does not
        ' start with a divider.
        If buttonBar.ViewModel.Buttons.Count > 0 Then
            buttonBar.ViewModel.AddButton(Nothing)                      'abspalten der Einstellungs Menuepunkte und evtl. exportButtons mit trennstrich
            endGroupFunction.BeginGroup = True
        End If

        ' AddExportItemsToHamburgerMenu throws ArgumentNullException when functionSetKeyValue is
        ' empty, so callers that pass True must supply a key.
        If addExportItemsToHamburgerMenu Then PartHelper.AddExportItemsToHamburgerMenu(functionSetKeyValue, buttonBar.ViewModel)

        buttonBar.ViewModel.ParentSelectionState = selectionState
    End Sub

    ''' <summary>
    ''' Counterpart of ArrangeSecondaryButtons for the primary bar. It always clears the bar and
    ''' takes only functions flagged IsPrimaryButton, with the same position filter, OrderPosition
    ''' sort and parents-before-children order. Buttons never use the function-set key value here.
    ''' </summary>
    Friend Shared Sub ArrangePrimaryButtons(host As IHost, functionSet As FunctionSet, selectionState As ContextMenuManager.SelectionUnit, buttonBar As Controls.ButtonBar2.PrimaryButtonBar)
        buttonBar.ViewModel.Clear()
        buttonBar.ViewModel.ParentHasData = True

        If functionSet IsNot Nothing Then
            For Each item As [Function] In (From f In functionSet.Functions Where f.IsPrimaryButton AndAlso String.IsNullOrEmpty(f.Parent) AndAlso (f.ButtonPosition > 0 OrElse f.OrderPosition > 0) Order By f.OrderPosition)
                AddButtonByFunction(host, buttonBar.ViewModel, item, False)
            Next

            For Each item As [Function] In (From f In functionSet.Functions Where f.IsPrimaryButton AndAlso Not String.IsNullOrEmpty(f.Parent) AndAlso (f.ButtonPosition > 0 OrElse f.OrderPosition > 0) Order By f.OrderPosition)
                AddButtonByFunction(host, buttonBar.ViewModel, item, False)
            Next
        End If

        buttonBar.ViewModel.ParentSelectionState = selectionState
    End Sub

    ''' <summary>
    ''' Adds one function as a button or sub-button. In a data-edit dialog opened as a dependent
    ''' child, functions marked invisible in the edit dialog are skipped entirely. A function with a
    ''' Parent becomes a sub-button of that parent, except Bookmark and DataReference functions,
    ''' which always land on the top level even when a Parent is given. BeginGroup first inserts a
    ''' Nothing entry into the same list the button goes to.
    ''' </summary>
    Private Shared Sub AddButtonByFunction(host As IHost, buttonBarViewModel As Controls.ButtonBar2.ButtonBarViewModel, item As [Function], useFunctionSetKeyValue As Boolean)
        If buttonBarViewModel IsNot Nothing AndAlso TypeOf buttonBarViewModel.ParentViewModel Is DataEditPartViewModel Then
            If item.IsInvisibleInEditDialog AndAlso DirectCast(buttonBarViewModel.ParentViewModel, DataEditPartViewModel).OpenMode = DialogOpenMode.DependentChild Then Exit Sub
        End If
        If item.Type <> FunctionBehavior.Bookmark AndAlso item.Type <> FunctionBehavior.DataReference AndAlso Not String.IsNullOrEmpty(item.Parent) Then
            If item.BeginGroup Then
                buttonBarViewModel.AddSubButton(Nothing, item.Parent)
            End If
            buttonBarViewModel.AddSubButton(New Controls.ButtonBar2.Button(GetIconImageSource(host, item.KeyValue, item.Icon), item, useFunctionSetKeyValue), item.Parent)
        Else
            If item.BeginGroup Then
                buttonBarViewModel.AddButton(Nothing)
            End If
            Dim button As New Controls.ButtonBar2.Button(GetIconImageSource(host, item.KeyValue, item.Icon), item, useFunctionSetKeyValue)
            ' The function named Save_HardCoded is the only one drawn as highlighted.
            If item.Name = "Save_HardCoded" Then
                button.ButtonImportanceType = Controls.ButtonBar2.ButtonImportanceType.Highlighted
            End If
            buttonBarViewModel.AddButton(button)
        End If

    End Sub

    ''' <summary>
    ''' Adds an ExportRoot entry with four sub-entries: Print, ToCsv, ToPdf and ToMail. The children
    ''' find their parent through the name ExportRoot, which is also set as the root's
    ''' QualifiedName, so these strings must stay equal. All entries support multi-selection and
    ''' carry no icon.
    ''' </summary>
    Private Shared Sub AddExportItemsToHamburgerMenu(functionSetKeyValue As String, buttonBarViewModel As Controls.ButtonBar2.ButtonBarViewModel)
        If String.IsNullOrEmpty(functionSetKeyValue) Then
            Throw New ArgumentNullException(NameOf(functionSetKeyValue))
        End If
        Dim functionBase = GetFunctionBase(functionSetKeyValue, "ExportRoot", My.Resources.ListeDruckExport, My.Resources.ListeDruckExport)
        functionBase.QualifiedName = "ExportRoot"
        functionBase.IsMultiselectSupported = True
        Dim button As New Controls.ButtonBar2.Button(Nothing, functionBase) 'no icon for export root button
        buttonBarViewModel.AddButton(button)

        functionBase = GetFunctionBase(functionSetKeyValue, "Print", My.Resources.ListeDrucken, My.Resources.ListeDrucken)
        functionBase.IsMultiselectSupported = True
        ' Each child gets its own new FunctionCall; the root is not given one here.
        functionBase.FunctionCall = New FunctionCall
        button = New Controls.ButtonBar2.Button(Nothing, functionBase)
        buttonBarViewModel.AddSubButton(button, "ExportRoot")

        functionBase = GetFunctionBase(functionSetKeyValue, "ToCsv", My.Resources.ListeAlsCSVExportieren, My.Resources.ListeAlsCSVExportieren)
        functionBase.IsMultiselectSupported = True
        functionBase.FunctionCall = New FunctionCall
        button = New Controls.ButtonBar2.Button(Nothing, functionBase)
        buttonBarViewModel.AddSubButton(button, "ExportRoot")

        functionBase = GetFunctionBase(functionSetKeyValue, "ToPdf", My.Resources.ListeAlsPDFExportieren, My.Resources.ListeAlsPDFExportieren)
        functionBase.IsMultiselectSupported = True
        functionBase.FunctionCall = New FunctionCall
        button = New Controls.ButtonBar2.Button(Nothing, functionBase)
        buttonBarViewModel.AddSubButton(button, "ExportRoot")

        functionBase = GetFunctionBase(functionSetKeyValue, "ToMail", My.Resources.ListePerEMailSenden, My.Resources.ListePerEMailSenden)
        functionBase.IsMultiselectSupported = True
        functionBase.FunctionCall = New FunctionCall
        button = New Controls.ButtonBar2.Button(Nothing, functionBase)
        buttonBarViewModel.AddSubButton(button, "ExportRoot")
    End Sub

    ''' <summary>
    ''' Adds one button per export configuration with a ButtonPosition above 0. The four known names
    ''' get localized titles, and any other name keeps its configured Title. GetIconImageSource is
    ''' called with an empty icon path, so the name alone picks the image, and unknown names get the
    ''' generic application image.
    ''' </summary>
    Private Shared Sub AddExportItems(host As IHost, exportButtons As IEnumerable(Of ExportButtonConfig), buttonBarViewModel As Controls.ButtonBar2.ButtonBarViewModel, selectionState As ContextMenuManager.SelectionUnit)
        If exportButtons IsNot Nothing Then
            For Each exportButton In exportButtons
                If exportButton.ButtonPosition > 0 Then
                    Dim title As String = exportButton.Title
                    Select Case exportButton.Name
                        Case "Print" : title = My.Resources.Print
                        Case "ToCsv" : title = My.Resources.ToCsv
                        Case "ToPdf" : title = My.Resources.ToPdf
                        Case "ToMail" : title = My.Resources.SendAsMail
                        Case Else
                            'Do nothing here
                    End Select
                    buttonBarViewModel.AddButton(New Controls.ButtonBar2.Button(GetIconImageSource(host, exportButton.Name, String.Empty), exportButton.Name, exportButton.ButtonPosition, title))
                End If
            Next
        End If
        buttonBarViewModel.ParentSelectionState = selectionState
    End Sub

    ''' <summary>
    ''' Same work as the view-model overload but for the ButtonBar control, ending with Refresh
    ''' after the selection state is set.
    ''' </summary>
    Private Shared Sub AddExportItems(host As IHost, exportButtons As IEnumerable(Of ExportButtonConfig), buttonBar As Controls.ButtonBar.ButtonBar, selectionState As ContextMenuManager.SelectionUnit)
        If exportButtons IsNot Nothing Then
            For Each exportButton In exportButtons
                If exportButton.ButtonPosition > 0 Then
                    Dim title As String = exportButton.Title
                    Select Case exportButton.Name
                        Case "Print" : title = My.Resources.Print
                        Case "ToCsv" : title = My.Resources.ToCsv
                        Case "ToPdf" : title = My.Resources.ToPdf
                        Case "ToMail" : title = My.Resources.SendAsMail
                        Case Else
                            'Do nothing here
                    End Select
                    buttonBar.AddButton(New Controls.ButtonBar.Button(GetIconImageSource(host, exportButton.Name, String.Empty), exportButton.Name, exportButton.ButtonPosition, title))
                End If
            Next
        End If

        buttonBar.ParentSelectionState = selectionState
        buttonBar.Refresh()
    End Sub

    ''' <summary>
    ''' Bit flags combined with Or to choose which settings entries AddConfigItems creates; each
    ''' value is a power of two so it can be tested on its own with HasFlag.
    ''' </summary>
    <Flags>
    Friend Enum ConfigItemsFunctionFlags
        None = 0
        ''' <summary>
        ''' Puts all created entries under a single Einstellungen parent entry instead of on the
        ''' bar's top level.
        ''' </summary>
        AsSubMenu = 1
        AddButtonDefinitionMenu = 2
        AddFieldTabConfiguration = 4
        AddListConfiguration = 8
        AddTreeConfiguration = 16
    End Enum

    ''' <summary>
    ''' Shorthand without extra function sets for the button-definition dialog.
    ''' </summary>
    Friend Shared Sub AddConfigItems(host As IHost, buttonBar As Controls.ButtonBar2.ButtonBar, functionSetKeyValue As String, functions As FunctionSet, flags As ConfigItemsFunctionFlags)
        AddConfigItems(host, buttonBar, functionSetKeyValue, functions, flags, Nothing)
    End Sub

    ''' <summary>
    ''' Appends settings entries to a ButtonBar2. The part to configure comes from the bar's parent
    ''' view model: a list or tree presenter, or the navigation part of a data-edit view; without
    ''' one, the list and tree entries are left out. Each entry gets a click handler and, where that
    ''' handler needs it, the part control or the function sets in Tag.
    ''' </summary>
    Friend Shared Sub AddConfigItems(host As IHost, buttonBar As Controls.ButtonBar2.ButtonBar, functionSetKeyValue As String, functions As FunctionSet, flags As ConfigItemsFunctionFlags, moreFunctions As List(Of FunctionSet))
        Dim funcBase As [Function]
        Dim button As Controls.ButtonBar2.Button
        Dim partControl As IPartControl = TryGetListPartControlToConfigureFrom(buttonBar.ViewModel)
        Dim addAllButtons As Action(Of Controls.ButtonBar2.Button)
        ' addAllButtons decides where the next entry goes. It starts at the top level and is
        ' swapped for a sub-button call once the Einstellungen parent exists.
        addAllButtons = Sub(b As Controls.ButtonBar2.Button) buttonBar.ViewModel.AddButton(b)
        ' AndAlso binds tighter than OrElse, so this reads: (button definitions requested and the
        ' set has functions) or field-tab configuration requested or (list or tree configuration
        ' requested and a part control was found). If none of these holds, nothing is added, not
        ' even an empty Einstellungen entry.
        If flags.HasFlag(ConfigItemsFunctionFlags.AddButtonDefinitionMenu) AndAlso functions IsNot Nothing AndAlso functions.Functions.Count > 0 _
             OrElse (flags.HasFlag(ConfigItemsFunctionFlags.AddFieldTabConfiguration) OrElse
            (flags.HasFlag(ConfigItemsFunctionFlags.AddListConfiguration) OrElse flags.HasFlag(ConfigItemsFunctionFlags.AddTreeConfiguration)) AndAlso partControl IsNot Nothing) Then
            If flags.HasFlag(ConfigItemsFunctionFlags.AsSubMenu) Then
                funcBase = GetFunctionBase(functionSetKeyValue, "Einstellungen", My.Resources.Einstellungen, My.Resources.Einstellungen)
                funcBase.QualifiedName = "Einstellungen"
                funcBase.IsMultiselectSupported = True
                button = New Controls.ButtonBar2.Button(Nothing, funcBase)
                addAllButtons(button)
                ' From here on every entry is attached below Einstellungen, which is why the root
                ' is added before the swap.
                addAllButtons = Sub(b As Controls.ButtonBar2.Button) buttonBar.ViewModel.AddSubButton(b, "Einstellungen")
            End If

            ' The five list entries need the AddListConfiguration flag; AddTreeConfiguration alone
            ' only gives the column chooser below. Example: AsSubMenu Or AddListConfiguration on a
            ' list part yields Einstellungen with six sub-entries.
            If flags.HasFlag(ConfigItemsFunctionFlags.AddListConfiguration) AndAlso partControl IsNot Nothing Then
                funcBase = GetFunctionBase(functionSetKeyValue, "ListConfigration", My.Resources.ListConfiguratorFunctionTitle, My.Resources.ListConfiguratorFunctionTitle)
                funcBase.IsMultiselectSupported = True
                button = New Controls.ButtonBar2.Button(Nothing, funcBase)
                ' Tag carries the part control to the click handler, which casts it back.
                button.Tag = partControl
                AddHandler button.Click, AddressOf OnClickButtonListConfiguration
                addAllButtons(button)

                funcBase = GetFunctionBase(functionSetKeyValue, "ShowGroupPanel", My.Resources.ShowGroupPanel, My.Resources.ShowGroupPanel)
                funcBase.IsMultiselectSupported = True
                button = New Controls.ButtonBar2.Button(Nothing, funcBase)
                button.Tag = partControl
                AddHandler button.Click, AddressOf OnClickButtonListShowGroupPanel
                addAllButtons(button)

                funcBase = GetFunctionBase(functionSetKeyValue, "ShowSearchControl", My.Resources.ShowSearchControl, My.Resources.ShowSearchControl)
                funcBase.IsMultiselectSupported = True
                button = New Controls.ButtonBar2.Button(Nothing, funcBase)
                button.Tag = partControl
                AddHandler button.Click, AddressOf OnClickButtonListShowSearchControl
                addAllButtons(button)

                funcBase = GetFunctionBase(functionSetKeyValue, "ShowFilterRow", My.Resources.ShowFilterRow, My.Resources.ShowFilterRow)
                funcBase.IsMultiselectSupported = True
                button = New Controls.ButtonBar2.Button(Nothing, funcBase)
                button.Tag = partControl
                AddHandler button.Click, AddressOf OnClickButtonListShowFilterRow
                addAllButtons(button)

                funcBase = GetFunctionBase(functionSetKeyValue, "ShowTotalSummaries", My.Resources.ShowTotalSummaries, My.Resources.ShowTotalSummaries)
                funcBase.IsMultiselectSupported = True
                button = New Controls.ButtonBar2.Button(Nothing, funcBase)
                button.Tag = partControl
                AddHandler button.Click, AddressOf OnClickButtonListShowTotalSummaries
                addAllButtons(button)
            End If
            If flags.HasFlag(ConfigItemsFunctionFlags.AddListConfiguration) OrElse flags.HasFlag(ConfigItemsFunctionFlags.AddTreeConfiguration) Then
                If partControl IsNot Nothing Then
                    ' Starts a new group so the column chooser is set apart from the entries above
                    ' it.
                    funcBase = GetFunctionBase(functionSetKeyValue, "ListColumnConfigration", My.Resources.ShowChooseColumns, My.Resources.ShowChooseColumns)
                    funcBase.IsMultiselectSupported = True
                    button = New Controls.ButtonBar2.Button(Nothing, funcBase)
                    button.BeginGroup = True
                    button.Tag = partControl
                    AddHandler button.Click, AddressOf OnClickButtonListColumnConfiguration
                    addAllButtons(button)
                End If
            End If

            If flags.HasFlag(ConfigItemsFunctionFlags.AddButtonDefinitionMenu) AndAlso functions IsNot Nothing AndAlso functions.Functions.Count > 0 Then
                funcBase = GetFunctionBase(functionSetKeyValue, "ButtonDefinition", My.Resources.ButtonDefinitionTitle, My.Resources.ButtonDefinitionTitle)
                funcBase.IsMultiselectSupported = True
                button = New Controls.ButtonBar2.Button(Nothing, funcBase)
                ' With extra sets, the current set is appended to the list the caller passed in,
                ' so that list is changed and the dialog receives all sets; otherwise the single
                ' set becomes the Tag. OnClickButtonDefinitionButton tells the two cases apart by
                ' the Tag's type.
                If moreFunctions IsNot Nothing AndAlso moreFunctions.Count > 0 Then
                    moreFunctions.Add(functions)
                    button.Tag = moreFunctions
                Else
                    button.Tag = functions
                End If

                AddHandler button.Click, AddressOf OnClickButtonDefinitionButton
                addAllButtons(button)
            End If

            If flags.HasFlag(ConfigItemsFunctionFlags.AddFieldTabConfiguration) Then
                funcBase = GetFunctionBase(functionSetKeyValue, "FieldTabConfiguration", My.Resources.FieldTabConfiguratorFunctionTitle, My.Resources.FieldTabConfiguratorFunctionTitle)
                ' Unlike the other entries, this one is filled out field by field. With an empty
                ' Icon, GetIconImageSource finds no built-in match for the key
                ' FieldTabConfiguration and returns the generic application image.
                funcBase.KeyValue = "FieldTabConfiguration"
                funcBase.Parent = ""
                funcBase.OrderPosition = 1
                funcBase.ButtonPosition = 0
                funcBase.Icon = ""
                funcBase.BeginGroup = False
                funcBase.IsPrimaryButton = False
                funcBase.Type = Enumerations.FunctionBehavior.Null
                funcBase.UseForRewe = True
                funcBase.UseForWawi = True
                funcBase.FunctionCallId = "FieldTabConfiguration"
                button = New Controls.ButtonBar2.Button(GetIconImageSource(host, funcBase.KeyValue, funcBase.Icon), funcBase)
                AddHandler button.Click, AddressOf OnClickButtonFieldTabConfiguration
                addAllButtons(button)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds a bare Function for a generated menu entry. An empty functionSetKeyValue, name or
    ''' title throws ArgumentNullException. An empty titleShort falls back to title, and passing the
    ''' same text twice, as the callers here do, gives identical titles.
    ''' </summary>
    Private Shared Function GetFunctionBase(functionSetKeyValue As String, name As String, title As String, titleShort As String) As [Function]
        If String.IsNullOrEmpty(functionSetKeyValue) Then
            Throw New ArgumentNullException(NameOf(functionSetKeyValue))
        End If
        If String.IsNullOrEmpty(name) Then
            Throw New ArgumentNullException(NameOf(name))
        End If
        If String.IsNullOrEmpty(title) Then
            Throw New ArgumentNullException(NameOf(title))
        End If
        Dim functionBase As New [Function]
        functionBase.Name = name
        functionBase.FunctionSetKeyValue = functionSetKeyValue
        functionBase.Title = title
        functionBase.TitleShort = If(String.IsNullOrEmpty(titleShort), title, titleShort)

        Return functionBase
    End Function

    ''' <summary>
    ''' The click handlers below read the part control from Tag and call its view directly. Each
    ''' tries a list part first, then a tree part; if Tag or the control's Content has another type,
    ''' the click does nothing.
    ''' </summary>
    Private Shared Sub OnClickButtonListShowTotalSummaries(button As Controls.ButtonBar2.Button)
        Dim listPartControl = TryCast(button.Tag, List.ListPartControl)
        If listPartControl IsNot Nothing Then
            Dim listPartView = TryCast(listPartControl.Content, ListPartView)
            If listPartView IsNot Nothing Then
                listPartView.ShowTotalSummaries()
            End If
        Else
            Dim treePartControl = TryCast(button.Tag, Tree.TreePartControl)
            If treePartControl IsNot Nothing Then
                Dim treePartView = TryCast(treePartControl.Content, Tree.View.TreePartView)
                If treePartView IsNot Nothing Then
                    treePartView.ShowTotalSummaries()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only list parts have a group panel toggle; a tree part control in Tag is ignored.
    ''' </summary>
    Private Shared Sub OnClickButtonListShowGroupPanel(button As Controls.ButtonBar2.Button)
        Dim listPartControl = TryCast(button.Tag, List.ListPartControl)
        If listPartControl IsNot Nothing Then
            Dim listPartView = TryCast(listPartControl.Content, List.View.ListPartView)
            If listPartView IsNot Nothing Then
                listPartView.ShowGroupPanel()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Toggles rather than shows, so a second click turns the filter row off again on either part
    ''' type.
    ''' </summary>
    Private Shared Sub OnClickButtonListShowFilterRow(button As Controls.ButtonBar2.Button)
        Dim listPartControl = TryCast(button.Tag, List.ListPartControl)
        If listPartControl IsNot Nothing Then
            Dim listPartView = TryCast(listPartControl.Content, List.View.ListPartView)
            If listPartView IsNot Nothing Then
                listPartView.ToggleAutoFilterRow()
            End If
        Else
            Dim treePartControl = TryCast(button.Tag, Tree.TreePartControl)
            If treePartControl IsNot Nothing Then
                Dim treePartView = TryCast(treePartControl.Content, Tree.View.TreePartView)
                If treePartView IsNot Nothing Then
                    treePartView.ToggleAutoFilterRow()
                End If
            End If
        End If
    End Sub

    Private Shared Sub OnClickButtonListShowSearchControl(button As Controls.ButtonBar2.Button)
        Dim listPartControl = TryCast(button.Tag, List.ListPartControl)
        If listPartControl IsNot Nothing Then
            Dim listPartView = TryCast(listPartControl.Content, List.View.ListPartView)
            If listPartView IsNot Nothing Then
                listPartView.ShowSearchControl()
            End If
        Else
            Dim treePartControl = TryCast(button.Tag, Tree.TreePartControl)
            If treePartControl IsNot Nothing Then
                Dim treePartView = TryCast(treePartControl.Content, Tree.View.TreePartView)
                If treePartView IsNot Nothing Then
                    treePartView.ShowSearchControl()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both list and tree parts reach this handler, since the column chooser is also added for
    ''' AddTreeConfiguration.
    ''' </summary>
    Private Shared Sub OnClickButtonListColumnConfiguration(button As Controls.ButtonBar2.Button)
        Dim listPartControl = TryCast(button.Tag, List.ListPartControl)
        If listPartControl IsNot Nothing Then
            Dim listPartView = TryCast(listPartControl.Content, ListPartView)
            If listPartView IsNot Nothing Then
                listPartView.ShowColumnConfig()
            End If
        Else
            Dim treePartControl = TryCast(button.Tag, Tree.TreePartControl)
            If treePartControl IsNot Nothing Then
                Dim treePartView = TryCast(treePartControl.Content, Tree.View.TreePartView)
                If treePartView IsNot Nothing Then
                    treePartView.ShowColumnConfig()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Requires an IPartControl in Tag and throws ArgumentException otherwise. The configurator is
    ''' only constructed; nothing else is done with the instance here.
    ''' </summary>
    Public Shared Sub OnClickButtonListConfiguration(button As Controls.ButtonBar2.Button)
        If TypeOf button.Tag IsNot IPartControl Then
            Throw New ArgumentException("button.Tag is invalid.")
        End If

        Dim partControl As IPartControl = CType(button.Tag, IPartControl)
        Dim configurator = New ListPartConfigurator(partControl)
    End Sub

    ''' <summary>
    ''' Tag holds either one FunctionSet or a list of sets, as set by AddConfigItems; anything else
    ''' throws. The dialog is told whether the bar belongs to a data-edit dialog opened as a
    ''' dependent child.
    ''' </summary>
    Public Shared Sub OnClickButtonDefinitionButton(button As Controls.ButtonBar2.Button)
        If TypeOf button.Tag IsNot FunctionSet AndAlso TypeOf button.Tag IsNot List(Of FunctionSet) Then
            Throw New ArgumentException("button.Tag is invalid.")
        End If

        Dim dataEditPartViewModel = TryCast(button.Parent.ParentViewModel, DataEditPartViewModel)
        Dim isDepChild As Boolean = dataEditPartViewModel IsNot Nothing AndAlso dataEditPartViewModel.OpenMode = DialogOpenMode.DependentChild

        If TypeOf button.Tag Is List(Of FunctionSet) Then
            ' With several sets, the data-edit part's own function-set key is passed as the
            ' master-detail key. Outside a data-edit part, or without metadata or function set, it
            ' stays an empty string.
            Dim masterDetailFunctionSetKeyValue = ""
            If dataEditPartViewModel IsNot Nothing AndAlso dataEditPartViewModel.Metadata IsNot Nothing AndAlso dataEditPartViewModel.Metadata.FunctionSet IsNot Nothing Then
                masterDetailFunctionSetKeyValue = dataEditPartViewModel.Metadata.FunctionSet.KeyValue
            End If
            Dim configurator = New ButtonDefinitionConfiguration.ButtonDefinitionConfigurator(PartHelper.GetPartControlFrom(button), CType(button.Tag, List(Of FunctionSet)), isDepChild, masterDetailFunctionSetKeyValue)
        Else
            Dim configuratorDataEdit = New ButtonDefinitionConfiguration.ButtonDefinitionConfigurator(GetPartControlFrom(button), CType(button.Tag, FunctionSet), isDepChild)
        End If

    End Sub

    ''' <summary>
    ''' Works only in a data-edit part whose presenter has metadata; anywhere else it throws. The
    ''' configurator receives both the presenter and the view model.
    ''' </summary>
    Public Shared Sub OnClickButtonFieldTabConfiguration(button As Controls.ButtonBar2.Button)
        Dim dataEditPartViewModel = TryCast(button.Parent.ParentViewModel, DataEditPartViewModel)

        If dataEditPartViewModel Is Nothing OrElse dataEditPartViewModel.Presenter.Metadata Is Nothing Then
            Throw New Exception("invalid Presenter/Metadata.")
        End If

        Dim configurator = New DataEdit.FieldTabConfiguration.FieldTabConfigurator(dataEditPartViewModel.Presenter, dataEditPartViewModel)
    End Sub

    ''' <summary>
    ''' Finds the presenter behind the button's bar by trying the part view-model base type first,
    ''' then the list and tree view models. Unlike TryGetListPartControlToConfigureFrom, it throws
    ''' when none is found instead of returning Nothing.
    ''' </summary>
    Private Shared Function GetPartControlFrom(button As Controls.ButtonBar2.Button) As IPartControl
        Dim partControl As IPartControl = Nothing

        Dim partViewModel As Renlarex.Shared.ControlCenter.Controller.PartControls.PartViewModelBase = TryCast(button.Parent.ParentViewModel, Renlarex.Shared.ControlCenter.Controller.PartControls.PartViewModelBase)
        Dim listPartViewModel As List.View.ListPartViewModel = TryCast(button.Parent.ParentViewModel, List.View.ListPartViewModel)
        Dim treePartViewModel As Tree.View.TreePartViewModel = TryCast(button.Parent.ParentViewModel, Tree.View.TreePartViewModel)

        If partViewModel IsNot Nothing Then
            partControl = partViewModel.Presenter
        ElseIf listPartViewModel IsNot Nothing Then
            partControl = listPartViewModel.Presenter
        ElseIf treePartViewModel IsNot Nothing Then
            partControl = treePartViewModel.Presenter
        End If

        If partControl Is Nothing Then Throw New Exception("No presenter found.")

        Return partControl
    End Function

    ''' <summary>
    ''' Returns the part whose list or tree settings the entries act on: a list or tree presenter
    ''' directly, or the NavigationPartControl of a data-edit view. It returns Nothing otherwise,
    ''' which makes AddConfigItems skip all list and tree entries.
    ''' </summary>
    Private Shared Function TryGetListPartControlToConfigureFrom(buttonBarVm As Controls.ButtonBar2.ButtonBarViewModel) As IPartControl
        Dim listPartViewModel As List.View.ListPartViewModel = TryCast(buttonBarVm.ParentViewModel, List.View.ListPartViewModel)
        Dim treePartViewModel As Tree.View.TreePartViewModel = TryCast(buttonBarVm.ParentViewModel, Tree.View.TreePartViewModel)

        If listPartViewModel IsNot Nothing Then
            Return listPartViewModel.Presenter
        ElseIf treePartViewModel IsNot Nothing Then
            Return treePartViewModel.Presenter
        Else
            Dim dataEditPart = TryCast(buttonBarVm.ParentViewModel, DataEditPartViewModel)
            If dataEditPart IsNot Nothing AndAlso dataEditPart.NavigationPartControl IsNot Nothing Then
                Return dataEditPart.NavigationPartControl
            End If
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Returns the context menu icon
    ''' </summary>
    Friend Shared Function GetIconImageSource(host As IHost, buttonName As String, iconPath As String) As System.Windows.Media.ImageSource
        ' Without an icon path, the button name picks one of the built-in pack images. The export
        ' names match those used by the export buttons, and every other name gets the generic
        ' application image.
        If String.IsNullOrEmpty(iconPath) Then
            Select Case buttonName
                Case "Print"
                    Return ImageCache.GetImage("pack://application:,,,/Renlarex.Shared.ControlCenter.Controller;component/Images/printer_16.png")
                Case "ToCsv"
                    Return ImageCache.GetImage("pack://application:,,,/Renlarex.Shared.ControlCenter.Controller;component/Images/table_into.png")
                Case "ToPdf"
                    Return ImageCache.GetImage("pack://application:,,,/Renlarex.Shared.ControlCenter.Controller;component/Images/pdf_into.png")
                Case "ToMail"
                    Return ImageCache.GetImage("pack://application:,,,/Renlarex.Shared.ControlCenter.Controller;component/Images/mail.png")
                Case Else
                    Return ImageCache.GetImage("pack://application:,,,/Renlarex.Shared.ControlCenter.Controller;component/Images/application_16.png")
            End Select
        Else
            'Try to use image from current partConfiguration folder
            Dim image As System.Windows.Media.ImageSource = ImageCache.GetImage(host.GetImageResourcePath(iconPath))
            ' If ImageCache returns Nothing for the host's resource path, the built-in unknown
            ' image is used instead.
            If image Is Nothing Then
                image = ImageCache.GetImage("pack://application:,,,/Renlarex.Shared.ControlCenter.Controller;component/Images/unknown_16.png")
            End If
            Return image
        End If
    End Function

    ''' <summary>
    ''' Reads the data-export permission from the host's AppInfo. When it is off, an error box is
    ''' shown over parentView and False is returned, so callers can simply stop on False.
    ''' </summary>
    Public Shared Function CheckSecDatenexportWithMessage(host As IHost, parentView As System.Windows.UIElement) As Boolean
        Dim datenexportAllowed As Boolean = host.AppInfo.SecDatenexport
        If Not datenexportAllowed Then
            host.ShowCustomMessageBox(parentView, My.Resources.ErrorNoPermission, MessageType.Error, "", "", "", False, True, False, Nothing)
        End If
        Return datenexportAllowed
    End Function

    ''' <summary>
    ''' Brings the panel that shows viewModel to the front of the tab's dock host. Panels are
    ''' matched by reference against the DataContext of their UserControl content, so every panel's
    ''' Content must be a UserControl or the DirectCast throws. A match inside a multi-panel is
    ''' selected there, while a plain panel is only restored when minimized. cancel is True when no
    ''' panel was found, and panelFound is then Nothing.
    ''' </summary>
    Public Shared Sub EnsurePanelIsFocusable(viewModel As Object, tabHost As TabContent, ByRef panelFound As DragDockPanel, ByRef cancel As Boolean)
        panelFound = Nothing
        Dim multiPanel As DragDockMultiPanel = Nothing
        For Each panel As DragDockPanel In tabHost.CurrentHost.Children
            If TypeOf panel Is DragDockMultiPanel Then
                For Each childPanel As DragDockPanel In DirectCast(panel, DragDockMultiPanel).Panels
                    Dim dataContext = DirectCast(DirectCast(childPanel, ContentControl).Content, UserControl).DataContext
                    If Object.ReferenceEquals(viewModel, dataContext) Then
                        multiPanel = DirectCast(panel, DragDockMultiPanel)
                        panelFound = childPanel
                        ' This Exit For leaves only the inner loop; the outer loop keeps going
                        ' over the remaining panels.
                        Exit For
                    End If
                Next
            Else
                Dim dataContext = DirectCast(DirectCast(panel, ContentControl).Content, UserControl).DataContext
                If Object.ReferenceEquals(viewModel, dataContext) Then
                    panelFound = panel
                    Exit For
                End If
            End If
        Next
        If multiPanel IsNot Nothing Then
            multiPanel.SelectPanel(panelFound)
        ElseIf panelFound IsNot Nothing AndAlso panelFound.IsMinimized Then
            panelFound.IsMinimized = False
        End If
        cancel = panelFound Is Nothing
    End Sub

    ''' <summary>
    ''' True only when data exists, has an IsSelected field and that field reads True.
    ''' </summary>
    Public Shared Function IsModelSelected(data As DataContainer) As Boolean
        If data Is Nothing OrElse data.ContainsField("IsSelected") = False OrElse data.GetValue(Of Boolean)("IsSelected") = False Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Nothing is ignored; otherwise the IsSelected field is written through the indexer.
    ''' </summary>
    Public Shared Sub SetModelSelectedState(data As DataContainer, isSelected As Boolean)
        If data Is Nothing Then
            Exit Sub
        End If
        data("IsSelected") = isSelected
    End Sub

    ''' <summary>
    ''' Builds an edit mask from the current culture. Date gives the short date pattern, DateTime
    ''' adds a space and the long time pattern, and every other type gives an empty string. With the
    ''' invariant culture, DateTime gives MM/dd/yyyy HH:mm:ss.
    ''' </summary>
    Public Shared Function GetDateTimeMask(dataType As DataTypeSimple) As String
        Dim mask As String = String.Empty
        Select Case dataType
            Case DataTypeSimple.Date
                mask = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
            Case DataTypeSimple.DateTime
                mask = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern + " " + System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.LongTimePattern
        End Select
        Return mask
    End Function

    ''' <summary>
    ''' Maps the extended type to a simple one and reuses the simple overload.
    ''' </summary>
    Public Shared Function GetDateTimeMask(dataType As DataTypeExtended) As String
        Return PartHelper.GetDateTimeMask(Utilities.Conversion.DataTypeExtendedToSimple(dataType))
    End Function

    ''' <summary>
    ''' Maps the record type to a simple one and reuses the simple overload.
    ''' </summary>
    Public Shared Function GetDateTimeMask(dataType As DataTypeDataRecord) As String
        Return PartHelper.GetDateTimeMask(Utilities.Conversion.DataTypeDataRecordToSimple(dataType))
    End Function

    ''' <summary>
    ''' Fills the call data for a dynamic menu: dllName and className come straight from the
    ''' function, and parameters is always a new collection. DynamicMenuParameters is split at
    ''' semicolons, honouring double quotes, and square brackets are stripped, so
    ''' [CustomerNo];[Name] asks for the fields CustomerNo and Name. Values are added only for list
    ''' parts with exactly one selected row; data-edit and selection parts get an empty collection.
    ''' </summary>
    Public Shared Sub CallMenuParameters(func As [Function], ByRef dllName As String, ByRef className As String, ByRef parameters As NamedParameters, partType As PartType)
        parameters = New NamedParameters
        dllName = func.DynamicMenuAssemblyName
        className = func.DynamicMenuClassName
        If Not String.IsNullOrEmpty(func.DynamicMenuParameters) Then
            Dim namedValueStr As String
            Dim publicParam As NamedParameter
            Dim paramList() As String = Utilities.SeparatedListParser.GetItems(func.DynamicMenuParameters, ";"c, """"c)
            For i As Int32 = 0 To paramList.GetUpperBound(0)
                namedValueStr = paramList(i).Replace("[", String.Empty).Replace("]", String.Empty)
                Select Case partType
                    Case PartType.List
                        'Nur wenn genau 1 Datensatz selektiert wurde, auch die Daten als Parameter an Reportengine senden
                        If ContextMenuManager.SelectedItems IsNot Nothing AndAlso ContextMenuManager.SelectedItems.Count = 1 Then
                            If Not String.IsNullOrEmpty(namedValueStr) Then
                                ' A multi-edit row supplies a value only when it has both a column
                                ' and a data field of that name and the column's first or second
                                ' metadata carries the same name. Each value is typed as the
                                ' simple form of DataTypeDataRecord.Text.
                                Dim FilterItemVM = TryCast(ContextMenuManager.SelectedItems(0), DataFieldMultiEdit.RowViewModel)
                                If FilterItemVM IsNot Nothing AndAlso FilterItemVM.Columns.ContainsKey(namedValueStr) AndAlso FilterItemVM.DataFields.ContainsKey(namedValueStr) Then
                                    Dim columnVM As DataFieldMultiEdit.ColumnViewModel = FilterItemVM.Columns(namedValueStr)
                                    If columnVM.DataClass IsNot Nothing Then
                                        If (columnVM.Metadata IsNot Nothing AndAlso namedValueStr.Equals(columnVM.Metadata.Name)) OrElse (columnVM.Metadata2 IsNot Nothing AndAlso namedValueStr.Equals(columnVM.Metadata2.Name)) Then
                                            publicParam = New NamedParameter
                                            publicParam.KeyValue = namedValueStr
                                            publicParam.Name = namedValueStr
                                            publicParam.Value = FilterItemVM.DataFields(namedValueStr).Value
                                            publicParam.DataType = Utilities.Conversion.DataTypeDataRecordToSimple(DataTypeDataRecord.Text)
                                            parameters.Add(publicParam)
                                        End If
                                    End If
                                Else
                                    ' Rows of other kinds are tried as DataClassViewModel. Field1
                                    ' is checked before Field2, so a name matching both takes
                                    ' Field1's value.
                                    Dim dataClass = TryCast(ContextMenuManager.SelectedItems(0), DataClassViewModel)
                                    If dataClass IsNot Nothing Then
                                        If dataClass.Field1 IsNot Nothing AndAlso namedValueStr.Equals(dataClass.Field1.Name) Then
                                            publicParam = New NamedParameter
                                            publicParam.KeyValue = namedValueStr
                                            publicParam.Name = dataClass.Field1.Name
                                            publicParam.Value = dataClass.Field1.Value
                                            publicParam.DataType = Utilities.Conversion.DataTypeDataRecordToSimple(DataTypeDataRecord.Text)
                                            parameters.Add(publicParam)
                                        ElseIf dataClass.Field2 IsNot Nothing AndAlso namedValueStr.Equals(dataClass.Field2.Name) Then
                                            publicParam = New NamedParameter
                                            publicParam.KeyValue = namedValueStr
                                            publicParam.Name = dataClass.Field2.Name
                                            publicParam.Value = dataClass.Field2.Value
                                            publicParam.DataType = Utilities.Conversion.DataTypeDataRecordToSimple(DataTypeDataRecord.Text)
                                            parameters.Add(publicParam)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Case PartType.DataEdit

                    Case PartType.Selection
                End Select
            Next
        End If
    End Sub

    ''' <summary>
    ''' Formats the missing-function message and appends the support note directly after it.
    ''' </summary>
    Friend Shared Function MetadatenFunctionNotFoundMessage(metaDataElementName As String, functionName As String) As String
        Return My.Resources.ErrorMetadataFunctionNotFoundFormat(metaDataElementName, functionName) & MetadataConstants.PleaseContactYourSupport
    End Function

    ''' <summary>
    ''' Here the support note is joined to the formatted text with a space.
    ''' </summary>
    Friend Shared Function ExecuteMacroErrorMessage(title As String) As String
        Return My.Resources.ErrorOnExecuteMacroFormat(title) & " " & MetadataConstants.PleaseContactYourSupport
    End Function

    ''' <summary>
    ''' Shows an exception in the nearest enclosing data-edit view, or else in the nearest selection
    ''' view. With neither above depObj, it is only written to the trace log.
    ''' </summary>
    Friend Shared Sub ExeptionToMainDialog(depObj As System.Windows.DependencyObject, ex As Exception)
        Dim parent As DataEditPartView = Tools.UIHelper.TryFindParent(Of DataEditPartView)(depObj)
        If parent IsNot Nothing Then
            parent.ViewModel.ShowException(ex)
        Else
            Dim parent1 As SelectionPartView = Tools.UIHelper.TryFindParent(Of SelectionPartView)(depObj)
            If parent1 IsNot Nothing Then
                parent1.ViewModel.ShowException(ex)
            Else
                TraceLog.Logger.LogError(ex)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Maps the custom box result to the macro interpreter's state: Button1 to Cancel, Button2 to
    ''' Retry, and Aborted as well as any other value to Closed.
    ''' </summary>
    Public Shared Function GetMacroMessageBoxState(customMessageBoxState As CustomMessageBoxState) As MessageBoxState
        Select Case customMessageBoxState
            Case CustomMessageBoxState.Button1
                Return MessageBoxState.Cancel
            Case CustomMessageBoxState.Button2
                Return MessageBoxState.Retry
            Case CustomMessageBoxState.Aborted
                Return MessageBoxState.Closed
            Case Else
                Return MessageBoxState.Closed
        End Select
    End Function

    ''' <summary>
    ''' Resolves the message named in the macro callback to the full message from the core. The
    ''' context is stored even when the core is not initialized or no message is set; in those cases
    ''' the message is left as it is. A loaded message with an empty KeyValue throws with a
    ''' not-found text.
    ''' </summary>
    Public Shared Sub GetMessage(context As ApplicationContext, args As MacroCallbackArgs)
        Dim core = CoreFactory.GetCore
        args.MessageFieldParameters.Context = context
        If core.IsInitialized And args.MessageFieldParameters.Message IsNot Nothing Then
            Dim msg = core.GetMessage(context, args.MessageFieldParameters.Message.KeyValue)
            If String.IsNullOrEmpty(msg.KeyValue) Then
                Throw New Exception(String.Format("Meldung '{0}' nicht gefunden.", args.MessageFieldParameters.Message.KeyValue))
            End If
            args.MessageFieldParameters.Message = msg
        End If
    End Sub

    ''' <summary>
    ''' Runs a macro DLL through the presenter's core and writes its result to OutParameters. With
    ''' an uninitialized core nothing is called and OutParameters keeps its value. The host's
    ''' AppInfo serves as context both in the parameters and in the call.
    ''' </summary>
    Public Shared Sub CallMacroDll(presenter As IPartControl, args As MacroCallbackArgs)
        Dim core = presenter.GetCoreWithException
        If core.IsInitialized Then
            args.CallMacroDllParameters.Context = presenter.Host.AppInfo
            args.CallMacroDllParameters.OutParameters = core.CallMacroDLL(args.CallMacroDllParameters.DllName, args.CallMacroDllParameters.ClassName, args.CallMacroDllParameters.InParameters, presenter.Host.AppInfo, args.CallMacroDllParameters.Cancel, args.CallMacroDllParameters.CancelMessage, Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Thin wrapper: the core comes from the presenter, the host's AppInfo is passed as context,
    ''' and the core's result is returned unchanged.
    ''' </summary>
    Public Shared Function CallDynamicMenu(presenter As IPartControl, dllName As String, className As String, ByRef parameters As NamedParameters, ByRef cancel As Boolean, ByRef cancelMessage As String) As FunctionSet
        Dim core = presenter.GetCoreWithException
        Return core.CallDynamicMenu(presenter.Host.AppInfo, dllName, className, parameters, cancel, cancelMessage)
    End Function

    ''' <summary>
    ''' Async form of CallDynamicMenu; the token is handed to the core, which decides how
    ''' cancellation is honoured.
    ''' </summary>
    Public Shared Async Function CallDynamicMenuAsync(presenter As IPartControl, dllName As String, className As String, parameters As NamedParameters, cancellationToken As CancellationToken) As Task(Of FunctionSet)
        Dim core = presenter.GetCoreWithException
        Return Await core.CallDynamicMenuAsync(presenter.Host.AppInfo, dllName, className, parameters, cancellationToken)
    End Function

    ''' <summary>
    ''' Same pattern for data references, with parameters, cancel and cancelMessage forwarded to the
    ''' core call.
    ''' </summary>
    Public Shared Function CallDataReference(presenter As IPartControl, dllName As String, className As String, ByRef parameters As NamedParameters, ByRef cancel As Boolean, ByRef cancelMessage As String) As NamedParameters
        Dim core = presenter.GetCoreWithException
        Return core.CallDataReference(dllName, className, parameters, presenter.Host.AppInfo, cancel, cancelMessage)
    End Function

    ''' <summary>
    ''' Runs a data-service request on the shared core. An uninitialized core throws
    ''' SDataClientException, and a Nothing response throws a plain Exception, both with the
    ''' NoDataAvailable text, so a returned value is never Nothing.
    ''' </summary>
    Public Shared Function ExecuteDataService(request As DataServiceExecuteRequest, context As ApplicationContext) As DataServiceExecuteResponse
        Dim core = CoreFactory.GetCore
        If core.IsInitialized Then
            Dim rslt = core.ExecuteDataService(request, context)
            If rslt Is Nothing Then
                Throw New Exception(My.Resources.NoDataAvailable)
            End If

            Return rslt
        Else
            Throw New SDataClientException(My.Resources.NoDataAvailable)
        End If
    End Function

    ''' <summary>
    ''' Runs the synchronous call on the thread pool. The token only stops the task from starting;
    ''' once ExecuteDataService is running, it finishes regardless.
    ''' </summary>
    Public Shared Async Function ExecuteDataServiceAsync(request As DataServiceExecuteRequest, context As ApplicationContext, cancellationToken As CancellationToken) As Task(Of DataServiceExecuteResponse)
        Return Await Task.Run(Function() ExecuteDataService(request, context), cancellationToken)
    End Function

    ''' <summary>
    ''' Drives a numbered call protocol on one host function: gsExecuteMacroVbaCall or, for commands
    ''' starting with gbAddInRun(, gsExecuteMacroVbaCallAddIn. Step 1 passes each input parameter,
    ''' step 2 the command, step 3 returns the count of results, steps 4 and 5 read each result's
    ''' name and then its value, and step 6 is called last. Without presenter, host or command, the
    ''' input parameters come back unchanged; otherwise a new collection holding the results is
    ''' returned.
    ''' </summary>
    Public Shared Function VbaCall(presenter As PartControlBase, vbaCallCommand As String, parameters As NamedParameters) As NamedParameters
        Dim vbaCallCommandReturnValue As String
        Dim vbaCallCommandParamList As New NamedParameters
        Dim paramCount As Int32
        Dim paramName As String
        Dim paramValue As String
        Dim complexCmd As String = "gsExecuteMacroVbaCall"

        If presenter Is Nothing Then Return parameters
        If presenter.Host Is Nothing Then Return parameters
        If String.IsNullOrEmpty(vbaCallCommand) Then Return parameters

        ' The prefix test ignores case and surrounding blanks, so gbaddinrun( with leading spaces
        ' also selects the AddIn variant.
        If vbaCallCommand.Trim.StartsWith("gbAddInRun(", StringComparison.InvariantCultureIgnoreCase) Then
            complexCmd += "AddIn"
        End If

        ' parameters must not be Nothing once a command is given, since it is enumerated here.
        ' Example: Name A and Value x"y give gsExecuteMacroVbaCall(1, "", "A", "x""y").
        For Each param As NamedParameter In parameters
            paramName = complexCmd & String.Format(System.Globalization.CultureInfo.InvariantCulture, "(1, """", ""{0}"", ""{1}"")", EscapeParams(param.Name), EscapeParams(param.Value))
            presenter.Host.CallApplicationFunction(paramName, Nothing)
        Next

        paramName = complexCmd & String.Format(System.Globalization.CultureInfo.InvariantCulture, "(2, ""{0}"")", EscapeParams(vbaCallCommand))
        presenter.Host.CallApplicationFunction(paramName, Nothing)

        paramName = complexCmd & "(3)"
        ' CInt turns the host's answer into the loop count; a count of 0 skips steps 4 and 5
        ' entirely.
        paramCount = CInt(presenter.Host.CallApplicationFunction(paramName, Nothing))
        For x As Int32 = 1 To paramCount
            paramName = complexCmd & String.Format(System.Globalization.CultureInfo.InvariantCulture, "(4, """", """", """", {0})", x)

            vbaCallCommandReturnValue = CType(presenter.Host.CallApplicationFunction(paramName, Nothing), String)
            ' Results whose step-4 name comes back empty are skipped. The rest are added as String
            ' parameters in the host's order, each value fetched by its name in step 5.
            If Not String.IsNullOrEmpty(vbaCallCommandReturnValue) Then
                paramName = complexCmd & String.Format(System.Globalization.CultureInfo.InvariantCulture, "(5, """", ""{0}"")", EscapeParams(vbaCallCommandReturnValue))
                paramValue = CType(presenter.Host.CallApplicationFunction(paramName, Nothing), String)
                vbaCallCommandParamList.Add(New NamedParameter(vbaCallCommandReturnValue, paramValue, DataTypeSimple.String))
            End If
        Next

        paramName = complexCmd & "(6)"
        presenter.Host.CallApplicationFunction(paramName, Nothing)

        Return vbaCallCommandParamList
    End Function

    ''' <summary>
    ''' Doubles each double quote so a value can sit inside the quoted arguments built above;
    ''' Nothing and empty give an empty string.
    ''' </summary>
    Private Shared Function EscapeParams(param As String) As String
        If String.IsNullOrEmpty(param) Then
            Return String.Empty
        End If
        Return param.Replace("""", """""")
    End Function

    ''' <summary>
    ''' Defaults: part1 "$Self", deapth1 -1, part2 empty, deapth2 0. Only the first two ';'
    ''' segments are read. Example: "A:2;B:1" gives "A", 2, "B", 1 before the checks at the end.
    ''' </summary>
    Public Shared Sub ParseDataServicePayloadControl(controlText As String, ByRef part1 As String, ByRef deapth1 As Int32, ByRef part2 As String, ByRef deapth2 As Int32)
        part1 = "$Self"
        deapth1 = -1
        part2 = String.Empty
        deapth2 = 0
        ' An empty text keeps all four defaults.
        If String.IsNullOrEmpty(controlText) Then Exit Sub
        ' Outer blanks and semicolons are cut before splitting.
        controlText = controlText.Trim().Trim(";"c)
        Dim ctrls() As String = controlText.Split(";"c)
        Dim ctrl As String
        Dim ctrlValue() As String
        For i As Int32 = 0 To ctrls.Length - 1
            ctrl = ctrls(i)
            ctrlValue = ctrl.Split(":"c)
            If i = 0 Then
                If ctrlValue.Length > 0 Then
                    part1 = ctrlValue(0)
                End If
                ' A first segment without a colon keeps deapth1 at -1; an unreadable number there
                ' also gives -1.
                If ctrlValue.Length > 1 AndAlso Not Int32.TryParse(ctrlValue(1), deapth1) Then
                    deapth1 = -1
                End If
            End If
            If i = 1 Then
                ' part2 is taken only when the second segment carries a colon, so A:2;B leaves
                ' part2 empty and deapth2 at 0. An unreadable number there sets deapth2 to -1, not
                ' back to 0.
                If ctrlValue.Length > 1 Then
                    part2 = ctrlValue(0)
                End If
                If ctrlValue.Length > 1 AndAlso Not Int32.TryParse(ctrlValue(1), deapth2) Then
                    deapth2 = -1
                End If
            End If
        Next
        ' Only $Self, $Parent and $Main are kept, compared case-sensitively. Continuing the
        ' A:2;B:1 example, A becomes $Self and B is cleared, giving $Self, 2, empty, 1. An empty
        ' part1, as from :2, stays empty.
        If Not String.IsNullOrEmpty(part1) AndAlso (Not part1.Equals("$Self") And Not part1.Equals("$Parent") And Not part1.Equals("$Main")) Then
            part1 = "$Self"
        End If
        If Not String.IsNullOrEmpty(part2) AndAlso (Not part2.Equals("$Self") And Not part2.Equals("$Parent") And Not part2.Equals("$Main")) Then
            part2 = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' Copies only KeyValue, State, UuidValue, LastUpdated and VersionStamp into a new container;
    ''' source must not be Nothing. The Clone functions below start from this header and add fields,
    ''' children or both.
    ''' </summary>
    Public Shared Function CloneHeaderOnly(source As DataContainer) As DataContainer
        Dim target As New DataContainer
        target.KeyValue = source.KeyValue
        target.State = source.State
        target.UuidValue = source.UuidValue
        target.LastUpdated = source.LastUpdated
        target.VersionStamp = source.VersionStamp

        Return target
    End Function

    ''' <summary>
    ''' Header plus fields; child entries are not included.
    ''' </summary>
    Public Shared Function CloneFieldsOnly(source As DataContainer) As DataContainer
        Dim target = CloneHeaderOnly(source)
        CopyFieldsOnly(source, target)
        Return target
    End Function

    Public Shared Function CloneChildrenOnly(source As DataContainer) As DataContainer
        Dim target = CloneHeaderOnly(source)
        CopyChildrenOnly(source, target)
        Return target
    End Function

    Public Shared Function CloneFieldsAndChildren(source As DataContainer) As DataContainer
        Dim target = CloneFieldsOnly(source)
        CopyChildrenOnly(source, target)
        Return target
    End Function

    ''' <summary>
    ''' Copies the same five header fields as CloneHeaderOnly, but into an existing target; a
    ''' Nothing on either side does nothing.
    ''' </summary>
    Public Shared Sub CopyHeaderOnly(source As DataContainer, target As DataContainer)
        If source Is Nothing OrElse target Is Nothing Then Exit Sub
        target.KeyValue = source.KeyValue
        target.VersionStamp = source.VersionStamp
        target.State = source.State
        target.UuidValue = source.UuidValue
        target.LastUpdated = source.LastUpdated
    End Sub

    ''' <summary>
    ''' Fills each of the source's fields into the target by name through Fill; fields present only
    ''' in the target are left as they are.
    ''' </summary>
    Public Shared Sub CopyFieldsOnly(source As DataContainer, target As DataContainer)
        If source Is Nothing OrElse target Is Nothing Then Exit Sub
        For Each fieldName As String In source.FieldNames
            target.Fill(fieldName, source.Item(fieldName))
        Next
    End Sub

    ''' <summary>
    ''' Fields first, then children, into an existing target; the header fields are not copied here.
    ''' </summary>
    Public Shared Sub CopyFieldsAndChildren(source As DataContainer, target As DataContainer)
        If source Is Nothing OrElse target Is Nothing Then Exit Sub
        CopyFieldsOnly(source, target)
        CopyChildrenOnly(source, target)
    End Sub

    ''' <summary>
    ''' Hands each child entry to the target under the same key, typed as a set or as a single
    ''' container. DataContainerSet is tested first, and entries of any other element type are
    ''' skipped.
    ''' </summary>
    Public Shared Sub CopyChildrenOnly(source As DataContainer, target As DataContainer)
        If source Is Nothing OrElse target Is Nothing Then Exit Sub

        Dim setChild As DataContainerSet
        Dim containerChild As DataContainer

        For Each child As KeyValuePair(Of String, IDataContainerElement) In source.ChildEntries
            setChild = TryCast(child.Value, DataContainerSet)
            containerChild = TryCast(child.Value, DataContainer)

            If setChild IsNot Nothing Then
                target.SetChild(Of DataContainerSet)(setChild, child.Key)
            ElseIf containerChild IsNot Nothing Then
                target.SetChild(Of DataContainer)(containerChild, child.Key)
            End If

        Next
    End Sub

    ''' <summary>
    ''' Makes a deep copy by writing source with the binary serializer into memory and reading it
    ''' back; a Nothing source returns Nothing. Seeking to the start is needed because writing
    ''' leaves the position at the end, where reading would find nothing. If the read result is not
    ''' a DataContainer, TryCast passes Nothing to CreateFrom.
    ''' </summary>
    Public Shared Function BinaryClone(Of T As {New, DataContainer})(source As T) As T
        Dim target As New T
        If source Is Nothing Then Return Nothing

        Using ms As New MemoryStream
            Dim bcSerializer As New DataContainerBinarySerializer
            bcSerializer.WriteToStream(source, ms, Nothing)

            ms.Seek(0, SeekOrigin.Begin)
            target.CreateFrom(TryCast(bcSerializer.ReadFromStream(ms, Nothing), DataContainer))
        End Using
        Return target
    End Function

    ''' <summary>
    ''' Name of the host function for report parameters, kept in one place for callers.
    ''' </summary>
    Public Shared Function GetReportParameterFunctionName() As String
        Return "gbRptPrintNewParameter"
    End Function

    ''' <summary>
    ''' Builds a new collection of new parameter objects that carry only Name, DataType and Value; a
    ''' Nothing input gives an empty collection.
    ''' </summary>
    Public Shared Function CopyReportEventParameters(parametersIn As NamedParameters) As NamedParameters
        Dim v As New NamedParameters
        If parametersIn IsNot Nothing Then
            For Each p As NamedParameter In parametersIn
                Dim vnew As New NamedParameter
                vnew.Name = p.Name
                vnew.DataType = p.DataType
                vnew.Value = p.Value
                v.Add(vnew)
            Next
        End If
        Return v
    End Function

    ''' <summary>
    ''' Adds the parameter when TryGetItem does not find it by name; an existing one only gets the
    ''' new value and keeps its data type. parameters must not be Nothing.
    ''' </summary>
    Public Shared Sub SetReportEventParameter(parameters As NamedParameters, parameterName As String, value As String, dataType As DataTypeSimple)
        Dim vp = parameters.TryGetItem(parameterName)
        If vp Is Nothing Then
            Dim vnew As New NamedParameter
            vnew.Name = parameterName
            vnew.Value = value
            vnew.DataType = dataType
            parameters.Add(vnew)
        Else
            vp.Value = value
        End If
    End Sub

    ''' <summary>
    ''' Writes the report outcome into the event parameters $IsError, $IsEmail, $IsDMS and
    ''' $IsPrinted, using -1 for true and 0 for false. Only the first true flag in the order error,
    ''' e-mail, DMS, printed is set. For example, with isEmail and isPrinted both True, $IsEmail is
    ''' -1, $IsPrinted is 0 and $Caption gets emailFileName.
    ''' </summary>
    Public Shared Sub SetReportEventParameters(parameters As NamedParameters, isError As Boolean, errorMessage As String, isEmail As Boolean, emailFileName As String, isDms As Boolean, isPrinted As Boolean)

        Dim _isError As String = "0"
        Dim _isEmail As String = "0"
        Dim _isDms As String = "0"
        Dim _isPrinted As String = "0"

        ' A non-empty message has line breaks and many punctuation characters turned into spaces
        ' before it is stored. Visual Basic has no escapes in strings, so \n, \r and \t here are
        ' two-character texts: a backslash followed by a letter.
        If Not String.IsNullOrEmpty(errorMessage) Then
            errorMessage = errorMessage.Replace(Environment.NewLine, " ")
            errorMessage = errorMessage.Replace("\n", " ")
            errorMessage = errorMessage.Replace("\r", " ")
            errorMessage = errorMessage.Replace("\t", " ")
            errorMessage = errorMessage.Replace(":", " ")
            errorMessage = errorMessage.Replace("=", " ")
            errorMessage = errorMessage.Replace("<", " ")
            errorMessage = errorMessage.Replace(">", " ")
            errorMessage = errorMessage.Replace("""", " ")
            errorMessage = errorMessage.Replace("(", " ")
            errorMessage = errorMessage.Replace(")", " ")
            errorMessage = errorMessage.Replace("[", " ")
            errorMessage = errorMessage.Replace("]", " ")
            errorMessage = errorMessage.Replace("{", " ")
            errorMessage = errorMessage.Replace("}", " ")
            errorMessage = errorMessage.Replace("?", " ")
            errorMessage = errorMessage.Replace(";", " ")
            errorMessage = errorMessage.Replace(",", " ")
            errorMessage = errorMessage.Replace("@", " ")
            errorMessage = errorMessage.Replace("$", " ")
            errorMessage = errorMessage.Replace("§", " ")
            errorMessage = errorMessage.Replace("!", " ")
            errorMessage = errorMessage.Replace("&", " ")
            errorMessage = errorMessage.Replace("'", " ")
            errorMessage = errorMessage.Replace("#", " ")
            errorMessage = errorMessage.Replace("~", " ")
            errorMessage = errorMessage.Replace("-", " ")
            errorMessage = errorMessage.Replace("+", " ")
            errorMessage = errorMessage.Replace("*", " ")
        Else
            ' An empty message sets $ErrorMessage to an empty string, while a non-empty one is
            ' written only when isError is True.
            SetReportEventParameter(parameters, "$ErrorMessage", "", DataTypeSimple.String)
        End If

        If isError Then
            _isError = "-1"
            SetReportEventParameter(parameters, "$ErrorMessage", errorMessage, DataTypeSimple.String)
        ElseIf isEmail Then
            _isEmail = "-1"
            SetReportEventParameter(parameters, "$Caption", emailFileName, DataTypeSimple.String)
        ElseIf isDms Then
            _isDms = "-1"
        ElseIf isPrinted Then
            _isPrinted = "-1"
        End If
        SetReportEventParameter(parameters, "$IsError", _isError, DataTypeSimple.Integer)
        SetReportEventParameter(parameters, "$IsEmail", _isEmail, DataTypeSimple.Integer)
        SetReportEventParameter(parameters, "$IsDMS", _isDms, DataTypeSimple.Integer)
        SetReportEventParameter(parameters, "$IsPrinted", _isPrinted, DataTypeSimple.Integer)
    End Sub

    ''' <summary>
    ''' With IsSOOE on, the host opens the page through gbShowWebsite with the absolute URI;
    ''' otherwise the absolute URI is passed to Process.Start.
    ''' </summary>
    Public Shared Sub ShowWebsite(uri As Uri, host As IHost)
        If host.AppInfo.IsSOOE Then
            Dim macro As String = String.Format(System.Globalization.CultureInfo.InvariantCulture, "gbShowWebsite(""{0}"")", uri.AbsoluteUri)
            host.CallApplicationFunction(macro, Nothing)
        Else
            System.Diagnostics.Process.Start(uri.AbsoluteUri)
        End If
    End Sub

    ''' <summary>
    ''' Collects up to three primary-key values from the dialog fields, in key order. A key field
    ''' named in metadata but missing from the fields is logged and skipped, and later keys move up:
    ''' with key 1 and key 3 present, they fill slots 0 and 1. Types go from the record type to the
    ''' simple and then the extended type, and values are taken in invariant form.
    ''' </summary>
    Public Shared Function GetKeyFieldValues(metadata As DataPart, dataFields As DialogDataFields) As KeyFieldValues
        Dim field As String
        Dim kfv As New KeyFieldValues
        Dim i As Int32
        'Takeover des Primärbegriffs
        For keyIndex As Int32 = 1 To 3
            field = PartHelperPublic.GetPrimaryKeyFieldName(metadata, keyIndex)
            If Not String.IsNullOrEmpty(field) Then
                If Not dataFields.ContainsKey(field) Then
                    TraceLog.Logger.LogError("Der Primärschlüsselname '{0}' existiert nicht im Datensatz '{1}'", field, metadata.DataFullName)
                Else
                    Dim dfvm = dataFields.Item(field)
                    kfv(i) = New KeyFieldValue(Utilities.Conversion.DataTypeSimpleToExtended(Utilities.Conversion.DataTypeDataRecordToSimple(dfvm.DataType)), dfvm.ValueInvariant)
                    i += 1
                End If
            End If
        Next
        Return kfv
    End Function

    ''' <summary>
    ''' Same lookup, returning the found keys as named parameters with the field name, invariant
    ''' value and simple type.
    ''' </summary>
    Public Shared Function GetKeySegments(metadata As DataPart, dataFields As DialogDataFields) As NamedParameters
        Dim field As String
        Dim keySegments As New NamedParameters
        Dim i As Int32
        'Takeover des Primärbegriffs
        For i = 1 To 3
            field = PartHelperPublic.GetPrimaryKeyFieldName(metadata, i)
            If Not String.IsNullOrEmpty(field) Then
                If Not dataFields.ContainsKey(field) Then
                    TraceLog.Logger.LogError("Der Primärschlüsselname '{0}' existiert nicht im Datensatz '{1}'", field, metadata.DataFullName)
                Else
                    Dim dfvm = dataFields.Item(field)
                    keySegments.Add(New NamedParameter(dfvm.Name, dfvm.ValueInvariant, Utilities.Conversion.DataTypeDataRecordToSimple(dfvm.DataType)))
                End If
            End If
        Next
        Return keySegments
    End Function

    ''' <summary>
    ''' Key values come from a list of name/value pairs instead of dialog fields, and all are typed
    ''' as String. Find returns an empty KeyValuePair when no pair matches, and its Nothing key
    ''' compares equal to String.Empty in Visual Basic. That case is therefore logged and skipped,
    ''' as is a pair whose key is empty.
    ''' </summary>
    Public Shared Function GetKeySegments(metadata As DataPart, returnKeys As List(Of KeyValuePair(Of String, String))) As NamedParameters
        Dim keySegments As New NamedParameters
        Dim i As Int32
        'Takeover des Primärbegriffs
        For i = 1 To 3
            Dim field As String = PartHelperPublic.GetPrimaryKeyFieldName(metadata, i)
            If Not String.IsNullOrEmpty(field) Then
                Dim returnKey As KeyValuePair(Of String, String) = returnKeys.Find(Function(field1 As KeyValuePair(Of String, String)) field1.Key = field)
                If returnKey.Key = String.Empty Then
                    TraceLog.Logger.LogError("Der Primärschlüsselname '{0}' existiert nicht im Datensatz '{1}'", field, metadata.DataFullName)
                Else
                    keySegments.Add(New NamedParameter(returnKey.Key, returnKey.Value, DataTypeSimple.String))
                End If
            End If
        Next
        Return keySegments
    End Function

    ''' <summary>
    ''' Hands the request to the BasePartService registered under serviceGuid; with no such service,
    ''' the call does nothing.
    ''' </summary>
    Public Shared Sub SetRequestParamsToBasePartService(requestParams As AppConfigRequest, serviceGuid As Guid)
        Dim basePartService As BasePartService = ServiceManager.Current.GetService(Of BasePartService)(serviceGuid)
        If basePartService IsNot Nothing Then
            basePartService.RequestParams = requestParams
        End If
    End Sub

    ''' <summary>
    ''' Builds the data-request settings from the data source and the part's fields. Master-detail
    ''' and drilldown parameters from the caller win; only a data source annotated useForPreview
    ''' fills in the ones the caller left Nothing. Without a data source, the sort field is empty,
    ''' SortDesc is False and SqlTop is 0.
    ''' </summary>
    Private Shared Function SetRequestConfigurationData(aMetadata As Part,
                                                        masterDetailParameters As NamedParameters,
                                                        ddParams As DrilldownParameter,
                                                        dataSource As DataSource,
                                                        ignoreFilters As Boolean,
                                                        useColumnForGetData As Func(Of FieldElement, Boolean)) As RequestConfigurationData
        Dim requestConfiguration As RequestConfigurationData
        Dim queryDatasourceMasterDetailParameters As NamedParameters = masterDetailParameters
        Dim queryDatasourceDrilldownParameters As DrilldownParameter = ddParams
        Dim sourceAdditional As String

        If Not IsNothing(dataSource) Then
            sourceAdditional = dataSource.GetAnnotation(Of String)

            If Not String.IsNullOrEmpty(sourceAdditional) AndAlso sourceAdditional.Equals("useForPreview") Then
                If IsNothing(queryDatasourceMasterDetailParameters) Then
                    queryDatasourceMasterDetailParameters = dataSource.NamedParameters
                End If
                If IsNothing(queryDatasourceDrilldownParameters) Then
                    queryDatasourceDrilldownParameters = dataSource.Drilldown
                End If
            End If
        End If

        requestConfiguration = New RequestConfigurationData With {
            .SortFieldName = If(dataSource IsNot Nothing, dataSource.SortFieldName, ""),
            .SortDesc = (dataSource IsNot Nothing AndAlso dataSource.SortDesc = True),
            .SqlTop = If(dataSource Is Nothing, 0, dataSource.SqlTop),
            .Drilldown = queryDatasourceDrilldownParameters,
            .NamedParameters = queryDatasourceMasterDetailParameters
        }

        ' Filters stays Nothing unless some field has a filter, so a request without filters
        ' carries no empty list.
        requestConfiguration.Filters = Nothing

        ' ignoreFilters skips both filters and PartFields, so the request then lists no part
        ' fields either.
        If ignoreFilters = False Then
            Dim fields As IEnumerable(Of FieldElement) = GetFields(aMetadata, False)
            If fields IsNot Nothing Then
                For Each field In fields
                    If field.FilterType <> FilterType.NoFilter Then
                        If requestConfiguration.Filters Is Nothing Then requestConfiguration.Filters = New FieldFilters
                        ' Every field with a filter type other than NoFilter is sent together with
                        ' its IsFilterActive flag, so inactive filters are included as well.
                        Dim filter As New FieldFilter() With {
                            .FieldName = field.Name,
                            .FilterType = field.FilterType,
                            .FilterValue1 = field.FilterValue1,
                            .FilterValue2 = field.FilterValue2,
                            .CalculationValue = field.CalculationValue,
                            .IsFilterActive = field.IsFilterActive
                        }
                        requestConfiguration.Filters.Add(filter)
                    End If
                    ' Fields that are not Hidden are always requested. Because of OrElse,
                    ' useColumnForGetData is asked only about hidden fields, so it must not be
                    ' Nothing when a part has hidden fields.
                    If field.Visibility <> Visibility.Hidden OrElse useColumnForGetData(field) Then
                        ' Chart- and PivotParts don't use the Visibility property to determine the shown columns
                        requestConfiguration.PartFields.Add(field)
                    End If
                Next
            End If
        End If
        Return requestConfiguration
    End Function

    ''' <summary>
    ''' Wraps SetRequestConfigurationData in an AppConfigRequest built from the part's key and
    ''' configuration id. Parts not available for the Control Center get the extended timeout.
    ''' </summary>
    Public Shared Function BuildRequestParams(aMetadata As Part,
                                              aFetchFactor As Int32,
                                              masterDetailParameters As NamedParameters,
                                              dataSourceKey As String,
                                              ignoreHighResourcesFlag As Boolean,
                                              ddParams As DrilldownParameter,
                                              dataSource As DataSource,
                                              ignoreFilters As Boolean,
                                              useColumnForGetData As Func(Of FieldElement, Boolean)) As AppConfigRequest

        Dim rP As New AppConfigRequest(aMetadata.KeyValue, dataSourceKey, aMetadata.ConfigurationId, ignoreHighResourcesFlag, aFetchFactor, False) With {
            .UseExtendedTimeout = Not aMetadata.IsAvailableForControlCenter
        }

        rP.RequestConfiguration = SetRequestConfigurationData(aMetadata, masterDetailParameters, ddParams, dataSource, ignoreFilters, useColumnForGetData)

        Return rP
    End Function

    ''' <summary>
    ''' Whether a function of a part's menu or button bar can run on the current selection.
    ''' isHidden tells a function that needs an activation the part does not give (it is not
    ''' shown at all); deactivationTooltip tells the user why a function is off when its
    ''' activation field says so. A function that takes its state from another function of
    ''' the set gets that function's state.
    ''' </summary>
    Public Shared Function ShouldEnableContextMenuItem(fields As DataContainerSet,
                                                       functions As Functions,
                                                       func As [Function],
                                                       keyFields As List(Of String),
                                                       selectedItems As IList,
                                                       selectionUnit As ContextMenuManager.SelectionUnit,
                                                       partType As Enumerations.PartType,
                                                       functionSetActivations As FunctionSetActivations,
                                                       ByRef isHidden As Boolean,
                                                       ByRef deactivationTooltip As String,
                                                       isNewRowSelected As Boolean) As Boolean
        ' The ByRef outputs are reset first, so every return path, including the early ones,
        ' leaves defined values.
        isHidden = False
        deactivationTooltip = String.Empty
        If func Is Nothing Then Return False

        ' A function that needs explicit activation is hidden unless the activations list names
        ' it; a Nothing list hides all such functions.
        If func.NeedsExplicitActivation AndAlso
            (functionSetActivations Is Nothing OrElse functionSetActivations.TryGetItem(func.Name) Is Nothing) Then
            isHidden = True
            Return False
        End If

        ' The check is handed over to the defining function and its result returned as is, so this
        ' function's own multi-select, new-row and field rules are not applied. A function that
        ' names itself is checked on its own.
        If Not String.IsNullOrEmpty(func.ActivationDefinedByFunction) AndAlso functions IsNot Nothing Then
            Dim definingFunction = functions.TryGetItem(func.ActivationDefinedByFunction)
            If definingFunction IsNot Nothing AndAlso definingFunction IsNot func Then
                Return ShouldEnableContextMenuItem(fields, functions, definingFunction, keyFields, selectedItems, selectionUnit, partType, functionSetActivations, isHidden, deactivationTooltip, isNewRowSelected)
            End If
        End If

        Dim selectionCount = If(selectedItems Is Nothing, 0, selectedItems.Count)
        ' Example: two selected rows and a function without IsMultiselectSupported give False;
        ' MultiSelection mode does the same even with a single row.
        If (selectionUnit = ContextMenuManager.SelectionUnit.MultiSelection OrElse selectionCount > 1) AndAlso Not func.IsMultiselectSupported Then
            Return False
        End If
        If isNewRowSelected AndAlso Not func.IsActiveInNewLines Then
            Return False
        End If

        ' Every selected record must switch the function on through its activation field; a
        ' record without that field does not decide.
        If Not String.IsNullOrEmpty(func.ActiveDefinedByField) AndAlso selectionCount > 0 Then
            For Each item In selectedItems
                ' Items may be part view models, whose Model is tested, or data containers; items
                ' of any other type are not checked.
                Dim data As DataContainer = If(TypeOf item Is PartViewModelBase, DirectCast(item, PartViewModelBase).Model, TryCast(item, DataContainer))
                If data IsNot Nothing AndAlso data.ContainsField(func.ActiveDefinedByField) AndAlso Not IsActivationValueSet(data(func.ActiveDefinedByField)) Then
                    ' The tooltip is set only on this path, and If turns a Nothing tooltip into an
                    ' empty string.
                    deactivationTooltip = If(func.ActiveDefinedByFieldTooltipp, String.Empty)
                    Return False
                End If
            Next
        End If

        Return True
    End Function

    ''' <summary>
    ''' True for True, a number other than 0, or a text that reads as either.
    ''' </summary>
    Private Shared Function IsActivationValueSet(value As Object) As Boolean
        ' Examples: True, 1, -1 and the text 2.5 give True; False, 0, the texts 0.0 and yes, and
        ' DBNull give False.
        If value Is Nothing OrElse TypeOf value Is DBNull Then Return False
        If TypeOf value Is Boolean Then Return DirectCast(value, Boolean)
        ' Boolean.TryParse ignores case, so TRUE counts; a text that reads as neither a Boolean
        ' nor a number counts as unset.
        Dim text = Convert.ToString(value, Globalization.CultureInfo.InvariantCulture).Trim()
        Dim flag As Boolean
        If Boolean.TryParse(text, flag) Then Return flag
        Dim number As Decimal
        If Decimal.TryParse(text, Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, number) Then Return number <> 0
        Return False
    End Function

End Class
