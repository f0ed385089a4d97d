' Builds WPF context menus for a part from a function-set definition. GetFunctionsMenu creates the
' root menu and hands the top-level, non-child functions to CreateFunctionsSubMenu. That method
' adds one item per function and calls itself for child functions, matched by Parent against the
' parent's qualified name, and for dynamic sets returned by PartHelper.CallDynamicMenu.
' Chart-series functions get one sub-item per series. Enabling, hiding and tooltips depend on the
' module-wide SelectedItems, so callers must set it before building a menu.
' ExtendExportContextMenu appends fixed print, export and mail entries.
Imports System.Reflection
Imports System.Windows
Imports Renlarex.Core.Data
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media.Imaging
Imports Renlarex.Shared.ControlCenter.Presentation.Resources
Imports Renlarex.Shared.ControlCenter.Presentation.Model
Imports Renlarex.Shared.ControlCenter.Controller.PartControls
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List

Namespace [Shared]
Friend Module ContextMenuManager

#Region "Public Properties"
    ''' <summary>
    ''' Module-level state shared by every menu built here. It is passed to PartHelper for each item
    ''' and inspected once per CreateFunctionsSubMenu call, so it must hold the current selection
    ''' before GetFunctionsMenu runs.
    ''' </summary>
    Public Property SelectedItems As System.Collections.IList

#End Region

#Region "Functions Collection"
    ''' <summary>
    ''' Passed through unchanged to PartHelper.ShouldEnableContextMenuItem, which uses it to decide
    ''' enabling per function.
    ''' </summary>
    Friend Enum SelectionUnit
        None
        SingleSelection
        MultiSelection
    End Enum

    ''' <summary>
    ''' Passes Nothing for chartSeriesCollection and keyFields. A function flagged
    ''' FunctionByChartSeries then gets neither a click handler nor series sub-items.
    ''' </summary>
    Public Function GetFunctionsMenu(ByVal fields As DataContainerSet,
                                partType As Enumerations.PartType,
                                ByVal functionSet As FunctionSet,
                                ByVal selectedState As SelectionUnit,
                                ByVal clickHandler As RoutedEventHandler,
                                ByVal presenter As IPartControl,
                                ByVal functionSetActivations As FunctionSetActivations) As ContextMenu
        Return GetFunctionsMenu(fields, partType, functionSet, selectedState, clickHandler, presenter, Nothing, Nothing, functionSetActivations)
    End Function

    ''' <summary>Generiert ein Kontextmenü für das spezifizierte Part.</summary>
    ''' <param name="functionSet">Menüdefinition</param>
    ''' <param name="selectedState">Selektierter Status des Parts. Mehrfache oder einfachselektionen.</param>
    ''' <param name="clickHandler">Handler welcher dem Aufruf des Menüeintrages zugeordnet ist.</param>
    ''' <param name="presenter">Zugeordneter Part</param>
    Public Function GetFunctionsMenu(
                                 ByVal fields As DataContainerSet,
                                 partType As Enumerations.PartType,
                                 ByVal functionSet As FunctionSet,
                                 ByVal selectedState As SelectionUnit,
                                 ByVal clickHandler As RoutedEventHandler,
                                 ByVal presenter As IPartControl,
                                 ByVal chartSeriesCollection As IDictionary(Of Integer, String),
                                 ByVal keyFields As List(Of String),
                                 ByVal functionSetActivations As FunctionSetActivations) As ContextMenu
        'Feld nicht oder Menüdefinition nicht vorhanden
        If functionSet Is Nothing Then Return Nothing

        ' Font size follows the theme zoom. The menu is returned even when every function was
        ' filtered out and it has no items.
        Dim contextMenu As New ContextMenu() With {.FontSize = Renlarex.Shared.ControlCenter.Theme.SilverGreen.Zoom.FontSize, .StaysOpen = True}
        'Untermenüs erzeugen
        CreateFunctionsSubMenu(fields, partType, functionSet, contextMenu.Items, functionSet.Functions.Where(Function(p) Not p.IsChildElement), selectedState, clickHandler, presenter, chartSeriesCollection, keyFields, functionSetActivations)
        Return contextMenu
    End Function

    ''' <summary>
    ''' A null handler yields an item without a Click subscription, which is how pure submenu
    ''' parents such as the export entry are built.
    ''' </summary>
    Public Function CreateMenu(ByVal title As String, ByVal icon As Image, ByVal isEnabled As Boolean, ByVal handler As RoutedEventHandler) As MenuItem
        Dim menu As New MenuItem() With {.Header = title, .Icon = icon, .IsEnabled = isEnabled}
        AddHandler menu.MouseEnter, AddressOf contextMenu_MouseEnter
        If handler IsNot Nothing Then AddHandler menu.Click, handler
        Return menu
    End Function

    ''' <summary>
    ''' Adds one MenuItem per qualifying function to collection and recurses into the new item's
    ''' Items for static children and dynamic sets. The same fields, selection and handlers travel
    ''' unchanged through every level.
    ''' </summary>
    Private Sub CreateFunctionsSubMenu(
                                   ByVal fields As DataContainerSet,
                                   partType As Enumerations.PartType,
                                   ByVal functionSet As FunctionSet,
                                   ByVal collection As ItemCollection,
                                   ByVal functions As IEnumerable(Of [Function]),
                                   ByVal selectedState As SelectionUnit, 'Einfach- oder Mehrfachselektion
                                   ByVal clickHandler As RoutedEventHandler,
                                   ByVal presenter As IPartControl,
                                   ByVal chartSeriesCollection As IDictionary(Of Integer, String),
                                   ByVal keyFields As List(Of String),
                                   ByVal functionSetActivations As FunctionSetActivations)
        'Feld nicht oder Menüdefinition nicht vorhanden
        If functionSet Is Nothing Then Return
        If collection Is Nothing Then Return
        If functions Is Nothing Then Return
        'Menüs aufbauen

        Dim isNewRowSelected As Boolean
        ' Only a single selected item is inspected. The check compares short type names and then
        ' casts to RowViewModel.
        If SelectedItems IsNot Nothing AndAlso
            SelectedItems.Count = 1 AndAlso
            SelectedItems(0) IsNot Nothing AndAlso
            GetType(Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataFieldMultiEdit.RowViewModel).Name = SelectedItems(0).GetType().Name Then
            Dim rowVM = DirectCast(SelectedItems(0), Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataFieldMultiEdit.RowViewModel)
            ' True when the parent view model reports a new row or the row's model is marked
            ' Deleted. With zero or several selected items it stays False.
            isNewRowSelected = rowVM.ParentDataFieldViewModel.IsNewRowSelected OrElse rowVM.Model.State = DataContainerState.Deleted
        End If

        ' Despite the name, this flag only decides whether icons are loaded. Data-edit and list
        ' parts get icon-less items, while BeginGroup separators are added regardless.
        Dim showSeperator = True
        If TypeOf presenter Is DataEditPartControl Then showSeperator = False
        If TypeOf presenter Is ListPartControl Then showSeperator = False

        ' Sorts by OrderPosition and drops entries at zero or below, including their children.
        ' Positions 3, 0, 1 produce the items 1 then 3.
        For Each func As [Function] In functions.OrderBy(Function(m) m.OrderPosition).Where(Function(f) f.OrderPosition > 0)
            ' Functions whose call is an extension or static method call get no menu item.
            ' Functions without any FunctionCall are included.
            If func.FunctionCall Is Nothing OrElse
                    func.FunctionCall.Type <> Enumerations.FunctionCallType.ExtensionMethodCall AndAlso
                    func.FunctionCall.Type <> Enumerations.FunctionCallType.StaticMethodCall Then
                Dim functionName As String
                ' The qualified name is built lazily and written back to the function object, so
                ' later menus reuse it. Name "Open", PartnerId "P", PackageId "K" gives
                ' "Open.P.K", the key that children's Parent must match.
                If String.IsNullOrEmpty(func.QualifiedName) Then
                    func.QualifiedName = String.Join(".", func.Name, functionSet.PartnerId, functionSet.PackageId)
                End If
                functionName = func.QualifiedName
                Dim tmpImage As Image = Nothing
                If showSeperator Then
                    tmpImage = CreateMenuImage(presenter.Host.GetImageResourcePath(func.Icon))
                End If
                ' The Function is stored in Tag so the shared clickHandler can tell which entry
                ' was chosen.
                Dim tmpMenuItem = New MenuItem With {.Header = func.Title, .Icon = tmpImage, .Tag = func}
                If func.Type = Enumerations.FunctionBehavior.Default Then
                    tmpMenuItem.FontWeight = FontWeights.Bold
                End If
                ' The separator is added before the item, so a group starts with a line above its
                ' first entry.
                If func.BeginGroup Then collection.Add(New Separator())
                Dim selectionError As String = String.Empty
                Dim isHidden As Boolean
                ' PartHelper decides enabling from fields, key fields, selection, part type and
                ' activations. isHidden and selectionError are read back afterwards to collapse
                ' the item or explain why it is disabled.
                tmpMenuItem.IsEnabled =
                        PartHelper.ShouldEnableContextMenuItem(fields, functionSet.Functions, func, keyFields, SelectedItems, selectedState, partType, functionSetActivations, isHidden, selectionError, isNewRowSelected)
                If isHidden Then
                    tmpMenuItem.Visibility = Visibility.Collapsed
                Else
                    tmpMenuItem.Visibility = Visibility.Visible
                End If
                ' WPF does not show tooltips on disabled elements by default, so ShowOnDisabled is
                ' required for the error text to appear. Enabled items, or disabled ones without
                ' text, get no tooltip.
                If Not tmpMenuItem.IsEnabled AndAlso Not String.IsNullOrEmpty(selectionError) Then
                    ToolTipService.SetShowOnDisabled(tmpMenuItem, True)
                    ToolTipService.SetIsEnabled(tmpMenuItem, True)
                    tmpMenuItem.ToolTip = selectionError
                Else
                    tmpMenuItem.ToolTip = Nothing
                End If
                AddHandler tmpMenuItem.MouseEnter, AddressOf contextMenu_MouseEnter
                ' Chart-series functions act only through their per-series sub-items, so the
                ' parent item gets no Click handler.
                If Not func.FunctionByChartSeries Then AddHandler tmpMenuItem.Click, clickHandler
                collection.Add(tmpMenuItem)

                HandleFunctionByChartSeries(tmpMenuItem, func, chartSeriesCollection, clickHandler, presenter)

                'UNTERMENÜ ERZEUGEN
                Dim subFunctions As IEnumerable(Of [Function]) = functionSet.Functions.Where(Function(f) String.Equals(f.Parent, functionName, StringComparison.OrdinalIgnoreCase))
                ' Children are matched by Parent against this function's qualified name, ignoring
                ' case, and are built by the same method one level deeper.
                If subFunctions IsNot Nothing AndAlso subFunctions.Count > 0 Then
                    'UNTERMENÜS ERZEUGEN - Rekursiver Aufruf
                    CreateFunctionsSubMenu(fields, partType, functionSet, tmpMenuItem.Items, subFunctions, selectedState, clickHandler, presenter, chartSeriesCollection, keyFields, functionSetActivations)
                End If
                'Tree .... untere abfrage dient dazu zu prüfen, ob das function set einen zusätzlichen funktions call hat.
                'SUBMENÜ ERZEUGEN - DYNAMIC
                Dim methodName As String = String.Empty
                Dim args As String = String.Empty
                Dim callParameters As NamedParameters = Nothing
                Dim errorMessage As String = String.Empty
                Dim replacementOfParentMenuItemByFirstSubMenuItem As Boolean
                Dim dynFunctionSet As FunctionSet = Nothing
                ' Dynamic submenus are only requested for enabled items. Disabled items keep their
                ' click handler and get no dynamic children.
                If tmpMenuItem.IsEnabled Then
                    PartHelper.CallMenuParameters(func, methodName, args, callParameters, partType)
                    ' A non-empty method name turns the item into a submenu host: its own click is
                    ' detached and its children come from the dynamic function set.
                    If Not String.IsNullOrEmpty(methodName) Then
                        RemoveHandler tmpMenuItem.Click, clickHandler
                        dynFunctionSet = PartHelper.CallDynamicMenu(presenter, methodName, args, callParameters, replacementOfParentMenuItemByFirstSubMenuItem, errorMessage)
                        ' Only non-child functions of the dynamic set are passed in, using the
                        ' same IsChildElement filter as the top level.
                        If dynFunctionSet IsNot Nothing AndAlso dynFunctionSet.Functions.Count > 0 Then
                            ' Only non-child functions of the dynamic set are passed, with the
                            ' same IsChildElement filter used at the top level.
                            CreateFunctionsSubMenu(fields, partType, dynFunctionSet, tmpMenuItem.Items, dynFunctionSet.Functions.Where(Function(p) Not p.IsChildElement), selectedState, clickHandler, presenter, chartSeriesCollection, keyFields, functionSetActivations)
                        Else
                            ' A dynamic call that returns no set, or an empty one, leaves the host
                            ' item disabled so it cannot open an empty submenu.
                            tmpMenuItem.IsEnabled = False
                        End If
                        ' This throws with errorMessage when the replacement flag is set. It
                        ' aborts building the whole menu, so GetFunctionsMenu returns nothing to
                        ' its caller.
                        If replacementOfParentMenuItemByFirstSubMenuItem And Not String.IsNullOrEmpty(errorMessage) Then
                            Throw New OfficeLine.Shared.OfficeLineException(errorMessage)
                        End If
                    End If
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' The property is passed ByRef, so VB copies the replaced text back into it.
    ''' "Series=$[ChartSeriesNumber]" with key 2 becomes "Series=2". Null or empty values are left
    ''' alone.
    ''' </summary>
    Private Sub ReplaceChartSeriesNumberPlaceholder(ByRef value As String, ByVal seriesKey As String)
        If Not String.IsNullOrEmpty(value) AndAlso value.Contains("$[ChartSeriesNumber]") Then
            value = value.Replace("$[ChartSeriesNumber]", seriesKey)
        End If
    End Sub
    ''' <summary>
    ''' For a chart-series function, adds one sub-item per entry in chartSeriesCollection. The
    ''' header is the series name, and the click carries a series-specific copy of the function.
    ''' </summary>
    Private Sub HandleFunctionByChartSeries(parent As MenuItem, func As [Function], chartSeriesCollection As IDictionary(Of Integer, String), ByVal clickHandler As RoutedEventHandler, presenter As IPartControl)
        If parent Is Nothing Then Return
        If func Is Nothing Then Return
        If func.FunctionByChartSeries AndAlso chartSeriesCollection IsNot Nothing Then
            For Each serie In chartSeriesCollection
                'Beim Clonen eines Functionobjektes muss aufgrund einer Inkonsistenten RD API uns von unserer internen Model Struktur abheben. Darum kein Ableiten des FUnctionobjektes vom DataContainer möglich.
                Dim colorizedFunction = New Renlarex.Shared.RealTimeData.Common.Function(DirectCast(func, DataContainer).Clone())
                With colorizedFunction
                    ReplaceChartSeriesNumberPlaceholder(.FunctionCallParameter1, CStr(serie.Key))
                    ReplaceChartSeriesNumberPlaceholder(.FunctionCallParameter2, CStr(serie.Key))
                    ReplaceChartSeriesNumberPlaceholder(.FunctionCallParameter3, CStr(serie.Key))
                    ReplaceChartSeriesNumberPlaceholder(.FunctionCallParameter4, CStr(serie.Key))
                    ReplaceChartSeriesNumberPlaceholder(.FunctionCallParameter5, CStr(serie.Key))
                    ReplaceChartSeriesNumberPlaceholder(.FunctionCallParameter6, CStr(serie.Key))
                End With

                ' Icons are loaded here even for data-edit and list parts, unlike the
                ' showSeperator rule used for ordinary items.
                Dim tempImage As Image = CreateMenuImage(presenter.Host.GetImageResourcePath(colorizedFunction.Icon))
                ' Tag holds the cloned function, so clickHandler receives the parameters already
                ' rewritten with this series' key.
                Dim tmpMenuItem = New MenuItem With {.Header = serie.Value, .Icon = tempImage, .Tag = colorizedFunction}

                AddHandler tmpMenuItem.MouseEnter, AddressOf contextMenu_MouseEnter
                AddHandler tmpMenuItem.Click, clickHandler
                parent.Items.Add(tmpMenuItem)
            Next
        End If

    End Sub
#End Region

    ' Opens an item's submenu as soon as the mouse enters it, without a click. The cast assumes
    ' the handler is only attached to MenuItems, as every use here does.
    Public Sub contextMenu_MouseEnter(sender As Object, e As System.Windows.Input.MouseEventArgs)
        Dim menuItem As MenuItem = DirectCast(sender, MenuItem)
        menuItem.IsSubmenuOpen = True
    End Sub

#Region "Extensions - Export"
    ''' <summary>
    ''' Appends print, an export submenu with CSV and PDF, and mail. A leading separator is added
    ''' only if the menu already has items. isListe only chooses the print caption, and isEnabled
    ''' applies to every added entry.
    ''' </summary>
    Public Sub ExtendExportContextMenu(
                                    ByVal menu As ContextMenu,
                                    ByVal isListe As Boolean,
                                    ByVal isEnabled As Boolean,
                                    ByVal printHandler As RoutedEventHandler,
                                    ByVal csvHandler As RoutedEventHandler,
                                    ByVal pdfhandler As RoutedEventHandler,
                                    ByVal mailHandler As RoutedEventHandler
                                          )
        If menu Is Nothing Then Return
        'Trennlinie
        If menu.Items.Count > 0 Then menu.Items.Add(New Separator())
        'Print    
        Dim tmpImage = CreateMenuImage(New BitmapImage(New Uri("pack://application:,,,/Renlarex.Shared.ControlCenter.Controller;component/Images/printer_16.png")))
        menu.Items.Add(CreateMenu(If(isListe, My.Resources.Resources.ListeDrucken, My.Resources.Resources.ListeUndDiagrammDrucken), tmpImage, isEnabled, printHandler))
        'Export
        Dim tmpImage2 = CreateMenuImage(New BitmapImage(New Uri("pack://application:,,,/Renlarex.Shared.ControlCenter.Controller;component/Images/document_into.png")))
        ' The export parent has no handler; its CSV and PDF children carry csvHandler and
        ' pdfhandler.
        Dim tmpMenu = CreateMenu(My.Resources.Resources.ListeExportieren, tmpImage2, isEnabled, Nothing)
        menu.Items.Add(tmpMenu)
        Dim tmpImage21 = CreateMenuImage(New BitmapImage(New Uri("pack://application:,,,/Renlarex.Shared.ControlCenter.Controller;component/Images/table_into.png")))
        tmpMenu.Items.Add(CreateMenu(My.Resources.Resources.ToCSVShort, tmpImage21, isEnabled, csvHandler))
        Dim tmpImage22 = CreateMenuImage(New BitmapImage(New Uri("pack://application:,,,/Renlarex.Shared.ControlCenter.Controller;component/Images/pdf_into.png")))
        tmpMenu.Items.Add(CreateMenu(My.Resources.Resources.ToPdf, tmpImage22, isEnabled, pdfhandler))
        ' Mail
        Dim tmpImage3 = CreateMenuImage(New BitmapImage(New Uri("pack://application:,,,/Renlarex.Shared.ControlCenter.Controller;component/Images/mail.png")))
        menu.Items.Add(CreateMenu(My.Resources.Resources.ListePerMail, tmpImage3, isEnabled, mailHandler))
    End Sub
#End Region

#Region "Image Handling"
    ''' <summary>
    ''' Loads the source through ImageCache. A null or empty path yields no icon rather than an
    ''' empty Image.
    ''' </summary>
    Public Function CreateMenuImage(ByVal imagePath As String) As Image
        If String.IsNullOrEmpty(imagePath) Then Return Nothing
        Return New Image() With {.Height = 16.0R, .Width = 16.0R, .Source = ImageCache.GetImage(imagePath)}
    End Function

    ''' <summary>
    ''' Wraps an already loaded bitmap at the same fixed 16×16 size. A null source yields Nothing.
    ''' </summary>
    Public Function CreateMenuImage(ByVal imageSource As BitmapSource) As Image
        If imageSource Is Nothing Then Return Nothing
        Return New Image() With {.Height = 16.0R, .Width = 16.0R, .Source = imageSource}
    End Function
#End Region

End Module
End Namespace
