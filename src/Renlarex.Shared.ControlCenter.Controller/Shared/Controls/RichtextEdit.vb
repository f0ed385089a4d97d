' Hosts a rich text editor inside a button edit and keeps its content mirrored into ValueObject,
' as RTF or as cleaned HTML depending on TextFormat. The editor is the template part named
' PART_Editor; Loaded wires its events and hands setup to RichtextEditHelper. Each content change
' resizes the editor toward a 150-pixel cap and shows a scrollbar beyond it.
' ShowRichEditContextMenu saves the caret and selection, then fakes a right-click so the editor
' raises its popup; OnPopupMenuShowing trims that menu, adds the optional function button,
' restores the saved selection and anchors the menu under the calling button.
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataFieldMultiEdit
Imports Renlarex.Shared.ControlCenter.Controller.Tools
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common
Imports System.Windows.Threading
Imports DevExpress.Xpf.Bars
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.RichEdit
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input
Imports System.Windows.Media

Namespace [Shared].Controls
    ''' <summary>
    ''' Text written to ValueExtension is inserted at the caret rather than stored. The edited
    ''' document flows out through ValueObject.
    ''' </summary>
    Public Class RichtextEdit
        Inherits ButtonEdit

#Region "Property"

#Region "Contructors"

        Public Sub New()
            ' Both empty-document strings are built once per instance by converting empty plain
            ' text to RTF at font size 8, so they start out identical.
            RtfCoreEmptyString = Renlarex.Core.Tools.ConversionHelper.PlainTextToRtf(String.Empty, String.Empty, Renlarex.Shared.Presentation.Core.Enums.TextFontSize.Size8)
            RtfControlEmptyString = RtfCoreEmptyString
        End Sub

#End Region

#Region "DependencyProperty"

        Public Shared ReadOnly FunctionButtonNameProperty As DependencyProperty = DependencyProperty.Register("FunctionButtonName", GetType(String), GetType(RichtextEdit))
        Public Shared ReadOnly FunctionButtonTitleProperty As DependencyProperty = DependencyProperty.Register("FunctionButtonTitle", GetType(String), GetType(RichtextEdit))
        Public Shared ReadOnly FunctionButtonVisibilityProperty As DependencyProperty = DependencyProperty.Register("FunctionButtonVisibility", GetType(Visibility), GetType(RichtextEdit))
        Public Shared ReadOnly FunctionButtonImageSourceProperty As DependencyProperty = DependencyProperty.Register("FunctionButtonImageSource", GetType(ImageSource), GetType(RichtextEdit))
        Public Shared ReadOnly FunctionButtonCommandProperty As DependencyProperty = DependencyProperty.Register("FunctionButtonCommand", GetType(DelegateCommand), GetType(RichtextEdit))
        ''' <summary>
        ''' The coerce callback turns every non-empty assignment into an insertion into the editor,
        ''' so the stored value of this property stays empty.
        ''' </summary>
        Public Shared ReadOnly ValueExtensionProperty As DependencyProperty = DependencyProperty.Register("ValueExtension", GetType(String), GetType(RichtextEdit), New FrameworkPropertyMetadata("", FrameworkPropertyMetadataOptions.None, Nothing, New CoerceValueCallback(AddressOf OnCoerceValueExtension)))
        Public Shared ReadOnly ValueObjectProperty As DependencyProperty = DependencyProperty.Register("ValueObject", GetType(Object), GetType(RichtextEdit))
        Public Shared ReadOnly TextFormatProperty As DependencyProperty = DependencyProperty.Register("TextFormat", GetType(Object), GetType(RichtextEdit))

#End Region

#Region "Private"

        ''' <summary>
        ''' Set by ShowRichEditContextMenu and passed ByRef into ConfigContextMenu, which resets it
        ''' to Nothing once the menu is anchored to it; only the next popup after a button press is
        ''' placed under that button.
        ''' </summary>
        Dim _placementTargetButton As Button
        Private _viewModel As DataFieldRtfBoxViewModel
        ''' <summary>
        ''' True when Loaded ran while the control was hidden; the first visibility change then
        ''' schedules one deferred height recalculation and clears the flag.
        ''' </summary>
        Private _wasNotVisibleWhenLoaded As Boolean
        Private _RtfCoreEmptyString As String
        Private _RtfControlEmptyString As String
        Private _editControl As RichEditControl
        ''' <summary>
        ''' Replaced with Nothing after each tick and recreated on the next visibility change that
        ''' needs it.
        ''' </summary>
        Private redrawTimer As New DispatcherTimer

#End Region

#Region "Public"

        Public Property RtfCoreEmptyString As String
            Get
                Return _RtfCoreEmptyString
            End Get
            Set(ByVal value As String)
                _RtfCoreEmptyString = value
            End Set
        End Property

        Public Property RtfControlEmptyString As String
            Get
                Return _RtfControlEmptyString
            End Get
            Set(ByVal value As String)
                _RtfControlEmptyString = value
            End Set
        End Property

        Public Property FunctionButtonName() As String
            Get
                Return CStr(GetValue(FunctionButtonNameProperty))
            End Get
            Set(ByVal value As String)
                SetValue(FunctionButtonNameProperty, value)
            End Set
        End Property

        Public Property FunctionButtonTitle() As String
            Get
                Return CStr(GetValue(FunctionButtonTitleProperty))
            End Get
            Set(ByVal value As String)
                SetValue(FunctionButtonTitleProperty, value)
            End Set
        End Property

        Public Property FunctionButtonVisibility() As Visibility
            Get
                Return CByte(GetValue(FunctionButtonVisibilityProperty))
            End Get
            Set(ByVal value As Visibility)
                SetValue(FunctionButtonVisibilityProperty, value)
            End Set
        End Property

        Public Property FunctionButtonImageSource() As ImageSource
            Get
                Return CType(GetValue(FunctionButtonImageSourceProperty), ImageSource)
            End Get
            Set(ByVal value As ImageSource)
                SetValue(FunctionButtonImageSourceProperty, value)
            End Set
        End Property

        Public Property FunctionButtonCommand() As DelegateCommand
            Get
                Return CType(GetValue(FunctionButtonCommandProperty), DelegateCommand)
            End Get
            Set(ByVal value As DelegateCommand)
                SetValue(FunctionButtonCommandProperty, value)
            End Set
        End Property

        Public Property ValueExtension() As String
            Get
                Return CStr(GetValue(ValueExtensionProperty))
            End Get
            Set(ByVal value As String)
                SetValue(ValueExtensionProperty, value)
            End Set
        End Property

        Public Property ValueObject() As Object
            Get
                Return GetValue(ValueObjectProperty)
            End Get
            Set(ByVal value As Object)
                SetValue(ValueObjectProperty, value)
            End Set
        End Property

        Public Property TextFormat As Enumerations.FormattedTextEnum
            Get
                Return CInt(GetValue(TextFormatProperty))
            End Get
            Set(ByVal value As Enumerations.FormattedTextEnum)
                SetValue(TextFormatProperty, value)
            End Set
        End Property

#End Region

#Region "Private Property"

        Private ReadOnly Property ViewModel As DataFieldRtfBoxViewModel
            Get
                Return TryCast(DataContext, DataFieldRtfBoxViewModel)
            End Get
        End Property

        ''' <summary>
        ''' Lazily finds the editor in the visual tree by its template part name. A miss (for
        ''' example before the template is applied) is not cached, so later calls search again.
        ''' </summary>
        Private ReadOnly Property EditControl() As RichEditControl
            Get
                If _editControl Is Nothing Then
                    _editControl = UIHelper.FindVisualChildByName(Of RichEditControl)(Me, "PART_Editor")
                End If
                Return _editControl
            End Get
        End Property

#End Region

#End Region

#Region "Events"

        ''' <summary>
        ''' Forwards focus from the outer control to the inner editor and to its KeyCodeConverter,
        ''' the element that receives the keystrokes.
        ''' </summary>
        Private Sub OnButtonGotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
            If TypeOf Keyboard.FocusedElement Is RichtextEdit OrElse TypeOf Keyboard.FocusedElement Is MyRichEditControl Then
                ' A caret left at the very start is moved to the end, so focusing an unchanged
                ' field continues typing after the existing text; a caret anywhere else is kept.
                If EditControl.Document.CaretPosition = EditControl.Document.Range.Start Then
                    EditControl.Document.CaretPosition = EditControl.Document.Range.End
                End If

                EditControl.Focus()
                EditControl.KeyCodeConverter.Focus()
            End If
        End Sub

#Region "Property Changed Callback"

        ''' <summary>
        ''' Runs on every assignment to ValueExtension. Nothing becomes an empty string. Non-empty
        ''' text is inserted into the owning RichtextEdit and then coerced to "". Because the stored
        ''' value stays empty, assigning the same text twice inserts it twice. If the object is not
        ''' a RichtextEdit, the text passes through unchanged.
        ''' </summary>
        Private Shared Function OnCoerceValueExtension(ByVal obj As DependencyObject, ByVal value As Object) As String
            If value Is Nothing Then Return String.Empty
            Dim textInsert As String = CStr(value)

            If Not String.IsNullOrEmpty(textInsert) Then
                Dim editor = TryCast(obj, RichtextEdit)
                If Not editor Is Nothing Then
                    editor.InsertText(textInsert)

                    Return ""
                End If
            End If

            Return textInsert
        End Function

        ''' <summary>
        ''' Covers a control that loaded while hidden, whose editor height could not be measured at
        ''' load time. The resize waits for a short timer so that it runs after the control has
        ''' become visible and been laid out.
        ''' </summary>
        Private Sub Richtext_VisibleChanged(sender As Object, e As DependencyPropertyChangedEventArgs) Handles Me.IsVisibleChanged
            If _wasNotVisibleWhenLoaded Then
                If CBool(e.NewValue) Then
                    If redrawTimer Is Nothing Then
                        redrawTimer = New DispatcherTimer
                    End If
                    ' A 1 ms interval only pushes the work to a later dispatcher turn; the tick
                    ' stops the timer at once, so it runs a single time.
                    redrawTimer.Interval = New TimeSpan(0, 0, 0, 0, 1)
                    AddHandler redrawTimer.Tick, AddressOf RedrawTimer_Tick
                    redrawTimer.Start()
                End If
                ' Cleared on any visibility change, so the deferred resize is scheduled at most
                ' once after a hidden load.
                _wasNotVisibleWhenLoaded = False
            End If
        End Sub

        ''' <summary>
        ''' One-shot tick: stops and drops the timer, then recalculates the editor height now that
        ''' it is visible.
        ''' </summary>
        Private Sub RedrawTimer_Tick(sender As Object, e As EventArgs)
            redrawTimer.Stop()
            redrawTimer = Nothing
            RichtextEditHelper.SetHeightAndArrangeScrollbars(EditControl)
        End Sub

#End Region

#Region "Control Events"

        ''' <summary>
        ''' Loaded can fire more than once, for example when the control is re-templated or
        ''' re-parented. Every handler is therefore removed before it is added, which keeps exactly
        ''' one subscription of each.
        ''' </summary>
        Private Sub Richtext_Loaded(sender As Object, e As EventArgs) Handles Me.Loaded
            If EditControl Is Nothing Then Return

            ' Records whether the height calculation must be repeated when the control first
            ' becomes visible.
            _wasNotVisibleWhenLoaded = Not IsVisible

            ' Caps the rendered height at the shared 150-pixel limit;
            ' SetHeightAndArrangeScrollbars compares against the same value to decide on the
            ' scrollbar.
            EditControl.MaxHeight = RichtextEditHelper.MaxHeight

            RemoveHandler EditControl.PopupMenuShowing, AddressOf OnPopupMenuShowing
            RemoveHandler EditControl.SizeChanged, AddressOf OnSizeChanged
            RemoveHandler EditControl.ContentChanged, AddressOf Richtext_ContentChanged
            RemoveHandler EditControl.DocumentLoaded, AddressOf Richtext_DocumentLoaded
            RemoveHandler EditControl.ModifiedChanged, AddressOf Richtext_ModifiedChanged
            AddHandler EditControl.PopupMenuShowing, AddressOf OnPopupMenuShowing
            AddHandler EditControl.SizeChanged, AddressOf OnSizeChanged
            AddHandler EditControl.ContentChanged, AddressOf Richtext_ContentChanged
            AddHandler EditControl.DocumentLoaded, AddressOf Richtext_DocumentLoaded
            AddHandler EditControl.ModifiedChanged, AddressOf Richtext_ModifiedChanged
            ' MoveAfterEnter is read only when the editor sits in a grid cell whose column exposes
            ' a ColumnViewModel; in any other case it stays False.
            Dim moveAfterEnter = False
            Dim celldata As EditGridCellData = TryCast(EditControl.DataContext, EditGridCellData)

            If Not celldata Is Nothing Then
                Dim columndata = TryCast(celldata.Column.DataContext, ColumnViewModel)
                If columndata IsNot Nothing Then
                    moveAfterEnter = columndata.ParentViewModel.Presenter.Host.AppInfo.MoveAfterEnter
                End If
            End If
            ' Replaces the keyboard handler, restricts document features and moves the caret to
            ' the end; see InitControl.
            RichtextEditHelper.InitControl(EditControl, moveAfterEnter)
        End Sub

        ''' <summary>
        ''' Pushes every edit out through ValueObject: raw RTF for any format other than Html, and
        ''' HTML stripped of its body wrapper for Html.
        ''' </summary>
        Private Sub Richtext_ContentChanged(sender As Object, e As EventArgs)
            If TextFormat <> Enumerations.FormattedTextEnum.Html Then
                ValueObject = EditControl.Document.RtfText
            Else
                ValueObject = RichtextEditHelper.GetCleanHtmlTextContent(EditControl)
            End If
            ' Content changes can alter the number of lines, so the height and scrollbar are
            ' recomputed after each one.
            RichtextEditHelper.SetHeightAndArrangeScrollbars(EditControl)
            Dim ovi As MyRichEditControl = CType(sender, MyRichEditControl)
            ' Copies the editor's current HTML into its bindable property so that bindings on it
            ' see every content change.
            ovi.HtmlTextBindable = ovi.HtmlText

        End Sub

        ''' <summary>
        ''' For HTML documents, applies the Calibri 11 default font and registers CustomUriProvider
        ''' with the editor's URI provider service, when that service exists. RTF documents are left
        ''' untouched here.
        ''' </summary>
        Private Sub Richtext_DocumentLoaded(sender As Object, e As EventArgs)
            Dim richEdit As RichEditControl = CType(sender, RichEditControl)
            If TextFormat = Enumerations.FormattedTextEnum.Html Then
                RichtextEditHelper.SetDocumentDefaultFont(richEdit, True)
                Dim uriProvider As DevExpress.Office.Services.IUriProviderService = richEdit.GetService(Of DevExpress.Office.Services.IUriProviderService)()
                If uriProvider IsNot Nothing Then
                    uriProvider.RegisterProvider(New CustomUriProvider())
                End If
            End If
        End Sub

        ''' <summary>
        ''' Reapplies the format's default font (Calibri 11 for Html, otherwise Arial 8) each time
        ''' the editor's modified state flips.
        ''' </summary>
        Private Sub Richtext_ModifiedChanged(sender As Object, e As EventArgs)
            If TypeOf sender Is RichEditControl Then
                Dim richEdit As RichEditControl = CType(sender, RichEditControl)
                RichtextEditHelper.SetDocumentDefaultFont(richEdit, TextFormat = Enumerations.FormattedTextEnum.Html)
            End If
        End Sub

#End Region

#End Region

#Region "Functions"

        ''' <summary>
        ''' Does nothing until the editor template part has been found. Otherwise it replaces the
        ''' selection, or inserts at the caret, treating the text as HTML only when TextFormat is
        ''' Html.
        ''' </summary>
        Public Sub InsertText(text As String)
            If EditControl Is Nothing Then Return

            RichtextEditHelper.InsertText(edit:=EditControl, textContent:=text, isHTML:=(TextFormat = Enumerations.FormattedTextEnum.Html))

        End Sub

        ''' <summary>
        ''' Entry point for a button that opens the editor's context menu. Focus is moved to the
        ''' editor before the simulated right-click so that the mouse handler acts on it.
        ''' </summary>
        Public Sub ShowRichEditContextMenu(ByVal sender As Button)
            _placementTargetButton = sender
            ' Caret and selection are saved before Focus moves them, so the menu can restore them.
            If TypeOf EditControl Is MyRichEditControl Then
                DirectCast(EditControl, MyRichEditControl).PreviousSelection = EditControl.Document.Selection
                DirectCast(EditControl, MyRichEditControl).PreviousCaretPosition = EditControl.Document.CaretPosition
            End If
            EditControl.Focus()
            RichtextEditHelper.TriggerContextMenu(EditControl)
        End Sub

        ''' <summary>
        ''' Every size change scrolls the editor back to the top.
        ''' </summary>
        Private Sub OnSizeChanged(ByVal sender As Object, ByVal e As SizeChangedEventArgs)
            CType(sender, RichEditControl).VerticalScrollValue = 0
        End Sub

        ''' <summary>
        ''' A null event argument is ignored. Otherwise the popup is rebuilt through
        ''' ConfigContextMenu with this control's function-button settings and the pending placement
        ''' button, if any.
        ''' </summary>
        Private Sub OnPopupMenuShowing(ByVal sender As Object, ByVal e As PopupMenuShowingEventArgs)
            If Not e Is Nothing Then

                If TypeOf sender Is MyRichEditControl Then
                    Dim ovi As MyRichEditControl = CType(sender, MyRichEditControl)
                    ' When the selection already covers the full document length, it is re-issued
                    ' as SelectAll before the menu is built.
                    If ovi.Document.Selection.Length = ovi.Document.Length Then
                        ovi.Document.SelectAll()
                    End If
                End If

                RichtextEditHelper.ConfigContextMenu(menu:=e.Menu,
                                                     functionButtonFunctionName:=FunctionButtonName,
                                                     functionButtonTitle:=FunctionButtonTitle,
                                                     functionButtonCommand:=FunctionButtonCommand,
                                                     functionButtonImageSource:=FunctionButtonImageSource,
                                                     functionButtonVisibility:=FunctionButtonVisibility,
                                                     edit:=EditControl,
                                                     placementTargetButton:=_placementTargetButton)
            End If
        End Sub


#End Region

    End Class

    ''' <summary>
    ''' Shared static routines for the rich text editors: text insertion, context menu shaping,
    ''' initialization, height sizing, default fonts, HTML export and restoring saved caret and
    ''' selection.
    ''' </summary>
    Friend Class RichtextEditHelper
        Private Const defaultFontName = "Times New Roman"
        Private Const defaultFontSize = 12

        ''' <summary>
        ''' Height limit in pixels; above it the editor shows a vertical scrollbar instead of
        ''' growing further.
        ''' </summary>
        Friend Shared ReadOnly Property MaxHeight As Integer
            Get
                Return 150
            End Get
        End Property

        ''' <summary>
        ''' All changes run inside BeginUpdate/EndUpdate, and the Finally block ends the update even
        ''' if an insert throws. With an empty selection, text goes in at the caret. Otherwise the
        ''' selection is deleted first, the text is inserted at the resulting caret, and the
        ''' original selection range object is assigned back.
        ''' </summary>
        Friend Shared Sub InsertText(ByVal edit As RichEditControl, ByVal textContent As String, ByVal isHTML As Boolean)
            Dim document = edit.Document
            document.BeginUpdate()
            Try
                Dim currentRange = document.Selection
                Dim pastedRange As DevExpress.XtraRichEdit.API.Native.DocumentRange = Nothing
                If currentRange.Length = 0 Then
                    If isHTML Then
                        pastedRange = document.InsertHtmlText(edit.Document.CaretPosition, textContent)
                    Else
                        document.InsertRtfText(edit.Document.CaretPosition, textContent)
                    End If
                Else
                    document.Delete(currentRange)
                    If isHTML Then
                        pastedRange = document.InsertHtmlText(document.CaretPosition, textContent)
                    Else
                        document.InsertRtfText(document.CaretPosition, textContent)
                    End If
                    document.Selection = currentRange
                End If

                ' Only HTML inserts return a range (pastedRange stays Nothing for RTF), so the
                ' font fix below applies to HTML text only.
                If pastedRange IsNot Nothing Then
                    If isHTML Then
                        Dim characterPropies = document.BeginUpdateCharacters(pastedRange)

                        ' Characters that arrive as exactly Times New Roman at size 12 are
                        ' switched to the document's default font and size. Text with any other
                        ' font or size keeps its own formatting; for example, Times New Roman at
                        ' 14 is left as is.
                        If characterPropies.FontName = defaultFontName AndAlso characterPropies.FontSize = defaultFontSize Then
                            characterPropies.FontName = document.DefaultCharacterProperties.FontName
                            characterPropies.FontSize = document.DefaultCharacterProperties.FontSize
                        End If

                        document.EndUpdateCharacters(characterPropies)
                    End If
                End If

            Finally
                document.EndUpdate()
            End Try
        End Sub

        ''' <summary>
        ''' Rebuilds the editor's popup so it keeps at most the font dialog, the paragraph dialog
        ''' and the two indent commands, in that order. The optional function button is appended
        ''' after them. The ByRef placement button is consumed and reset to Nothing.
        ''' </summary>
        Friend Shared Sub ConfigContextMenu(ByVal menu As PopupMenu,
                                            ByVal functionButtonFunctionName As String,
                                            ByVal functionButtonTitle As String,
                                            ByVal functionButtonCommand As System.Windows.Input.ICommand,
                                            ByVal functionButtonImageSource As ImageSource,
                                            ByVal functionButtonVisibility As Visibility,
                                            Optional ByVal edit As RichEditControl = Nothing,
                                            Optional ByRef placementTargetButton As System.Windows.Controls.Button = Nothing)

            If Not menu Is Nothing AndAlso Not menu.ItemLinks Is Nothing Then
                Dim fontItem As BarItem = Nothing
                Dim paragraphItem As BarItem = Nothing
                Dim increaseIndentItem As BarItem = Nothing
                Dim decreaseIndentItem As BarItem = Nothing

                ' Scans the menu's items from the end; if a command appears more than once, the
                ' lowest-index item is the one kept, because it is assigned last.
                For i As Integer = menu.Items.Count - 1 To 0 Step -1
                    Dim itm As BarItem = TryCast(menu.Items(i), BarItem)
                    If itm Is Nothing Then Continue For

                    Dim uiCmd As RichEditUICommand = TryCast(itm.Command, RichEditUICommand)
                    If uiCmd Is Nothing Then Continue For

                    If uiCmd.CommandId = DevExpress.XtraRichEdit.Commands.RichEditCommandId.ShowFontForm Then fontItem = itm
                    If uiCmd.CommandId = DevExpress.XtraRichEdit.Commands.RichEditCommandId.ShowParagraphForm Then paragraphItem = itm
                    If uiCmd.CommandId = DevExpress.XtraRichEdit.Commands.RichEditCommandId.IncreaseIndent Then increaseIndentItem = itm
                    If uiCmd.CommandId = DevExpress.XtraRichEdit.Commands.RichEditCommandId.DecreaseIndent Then decreaseIndentItem = itm
                Next i

                ' Links are cleared only after the scan; the found items are then linked again, so
                ' every other entry disappears.
                menu.ItemLinks.Clear()
                If Not fontItem Is Nothing Then menu.ItemLinks.Add(fontItem)
                If Not paragraphItem Is Nothing Then menu.ItemLinks.Add(paragraphItem)
                ' The separator is added only together with the increase-indent item; decrease
                ' indent follows it without its own separator.
                If Not increaseIndentItem Is Nothing Then
                    menu.ItemLinks.Add(New BarItemLinkSeparator())
                    menu.ItemLinks.Add(increaseIndentItem)
                End If

                If Not decreaseIndentItem Is Nothing Then menu.ItemLinks.Add(decreaseIndentItem)
            End If

            Dim readOnlyValue As Boolean = DirectCast(menu.Parent, MyRichEditControl).IsReadOnly

            ' The function button is added only when its visibility is Visible. It executes the
            ' given command with the function name as its parameter.
            If functionButtonVisibility = Visibility.Visible Then
                menu.ItemLinks.Add(New BarItemLinkSeparator())
                Dim item As New DevExpress.Xpf.Bars.BarButtonItem
                item.Content = functionButtonTitle
                item.Command = functionButtonCommand
                item.CommandParameter = functionButtonFunctionName
                ' Disabled, but still shown, while the editor is read-only.
                item.IsEnabled = Not readOnlyValue
                item.Glyph = functionButtonImageSource
                menu.ItemLinks.Add(item)
            End If

            ' With a placement button, the menu restores the caret and selection saved before
            ' focus moved and opens below that button. Without one, as on a normal right-click, it
            ' opens relative to the editor.
            If Not edit Is Nothing Then
                If Not placementTargetButton Is Nothing Then
                    edit.Document.CaretPosition = DirectCast(edit, MyRichEditControl).PreviousCaretPosition
                    edit.Document.Selection = DirectCast(edit, MyRichEditControl).PreviousSelection
                    menu.PlacementTarget = placementTargetButton
                    menu.Placement = Primitives.PlacementMode.Bottom
                    ' Writing back through ByRef clears the caller's stored button, so the next
                    ' right-click is not placed under it.
                    placementTargetButton = Nothing
                Else
                    menu.PlacementTarget = edit
                    menu.Placement = PlacementMode.Relative
                End If
            End If
        End Sub

        ''' <summary>
        ''' Called from Loaded after the editor is found; moveAfterEnter is handed to the keyboard
        ''' handler wrapper that replaces the default service.
        ''' </summary>
        Friend Shared Sub InitControl(ByVal edit As RichEditControl, moveAfterEnter As Boolean)
            edit.ReplaceService(Of DevExpress.Services.IKeyboardHandlerService)(New CustomRichEditKeyboardHandlerServiceWrapper(edit, moveAfterEnter))
            edit.Options.DocumentCapabilities.ParagraphTabs = DevExpress.XtraRichEdit.DocumentCapability.Hidden
            edit.Options.DocumentCapabilities.InlinePictures = DevExpress.XtraRichEdit.DocumentCapability.Disabled
            ' Starts with the caret after the existing text.
            edit.Document.CaretPosition = edit.Document.Range.End

            edit.Options.Behavior.Zooming = DevExpress.XtraRichEdit.DocumentCapability.Disabled

            Dim actView = edit.ActiveView
            actView.BackColor = System.Drawing.Color.Transparent
            ' Document units make editor positions and layout values come back in the units that
            ' the DocumentsToPixels conversions in TriggerContextMenu and
            ' SetHeightAndArrangeScrollbars convert from.
            edit.Unit = DevExpress.Office.DocumentUnit.Document
        End Sub

        ''' <summary>
        ''' Opens the context menu from code. It takes the caret's bounds, converts them to pixels,
        ''' and sends a right-button mouse-up at that point to the editor's mouse handler, which
        ''' then raises PopupMenuShowing. If the caret position is Nothing, nothing happens.
        ''' </summary>
        Friend Shared Sub TriggerContextMenu(ByVal edit As RichEditControl)
            Dim mouseHandlerService = edit.GetService(Of DevExpress.Services.IMouseHandlerService)()
            Dim mouseHandler = TryCast(mouseHandlerService, DevExpress.XtraRichEdit.Mouse.RichEditMouseHandlerService)

            Dim position = edit.Document.CaretPosition

            If position IsNot Nothing Then
                Dim bounds = edit.GetBoundsFromPosition(position)
                Dim pixelBounds = DevExpress.Office.Utils.Units.DocumentsToPixels(bounds, edit.DpiX, edit.DpiY)
                mouseHandler.OnMouseUp(New Forms.MouseEventArgs(Forms.MouseButtons.Right, 1, pixelBounds.X, pixelBounds.Y, 0))
            End If
        End Sub

        ''' <summary>
        ''' The measurement is posted with BeginInvoke so that it reads the layout after the current
        ''' operation has been formatted. The height becomes the page content height in pixels plus
        ''' 8. For example, content 200 pixels high gives 208, which is above 150, so the scrollbar
        ''' is shown. Content 60 pixels high gives 68, so the scroll position resets to 0 and the
        ''' scrollbar is hidden.
        ''' </summary>
        Friend Shared Sub SetHeightAndArrangeScrollbars(ByVal edit As RichEditControl)
            Dim document As DevExpress.XtraRichEdit.API.Native.Document = edit.Document
            Dim documentLayout As DevExpress.XtraRichEdit.API.Layout.DocumentLayout = edit.DocumentLayout
            ' Make further actions with post-operation layout formed. 
            edit.BeginInvoke(New Action(Sub()
                                            ' The measuring is wrapped in
                                            ' BeginUpdateDocument/EndUpdateDocument on the caret's
                                            ' sub-document.
                                            Dim subDocument As DevExpress.XtraRichEdit.API.Native.SubDocument = document.CaretPosition.BeginUpdateDocument()

                                            Dim pagesInfo As System.Drawing.Point = PageLayoutHelper.GetInformationAboutPages(documentLayout)
                                            Dim size = DevExpress.Office.Utils.Units.DocumentsToPixels(pagesInfo, edit.DpiX, edit.DpiY)

                                            edit.Height = size.Y + 8
                                            If edit.Height > RichtextEditHelper.MaxHeight Then
                                                edit.VerticalScrollBarVisibility = Visibility.Visible
                                            Else
                                                edit.VerticalScrollValue = 0
                                                edit.VerticalScrollBarVisibility = Visibility.Hidden
                                            End If


                                            document.CaretPosition.EndUpdateDocument(subDocument)
                                        End Sub))
        End Sub

        ''' <summary>
        ''' Sets the default font only when both the size and the name differ from the target:
        ''' Calibri 11 for HTML, Arial 8 otherwise. For example, Arial at size 10 keeps its font for
        ''' RTF, because the name already matches.
        ''' </summary>
        Friend Shared Sub SetDocumentDefaultFont(edit As RichEditControl, isHTML As Boolean)
            If isHTML Then
                If edit.Document.DefaultCharacterProperties.FontSize <> 11 Then
                    If edit.Document.DefaultCharacterProperties.FontName <> "Calibri" Then
                        edit.Document.DefaultCharacterProperties.FontName = "Calibri"
                        edit.Document.DefaultCharacterProperties.FontSize = 11
                    End If
                End If
            Else
                If edit.Document.DefaultCharacterProperties.FontSize <> 8 Then
                    If edit.Document.DefaultCharacterProperties.FontName <> "Arial" Then
                        edit.Document.DefaultCharacterProperties.FontName = "Arial"
                        edit.Document.DefaultCharacterProperties.FontSize = 8
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Returns an empty string when there is no editor or document. Otherwise it exports the
        ''' whole range as HTML with the shared exporter options, which use body as the root tag and
        ''' inline CSS, and then strips that wrapper.
        ''' </summary>
        Friend Shared Function GetCleanHtmlTextContent(edit As RichEditControl) As String
            If edit Is Nothing OrElse edit.Document Is Nothing Then Return String.Empty
            Return RemoveBodyTagFromHTML(edit.Document.GetHtmlText(edit.Document.Range, New CustomUriProvider, GetCustomHtmlDocumentExporterOptions))
        End Function

        Private Shared Function RemoveBodyTagFromHTML(ByVal htmlText As String) As String
            If String.IsNullOrWhiteSpace(htmlText) Then
                Return String.Empty
            Else
                ' Removes only a leading <body> and a trailing </body> together with the
                ' whitespace around them. For example, "  <body><p>x</p></body> " becomes
                ' "<p>x</p>". Tags with attributes are not matched.
                Return Text.RegularExpressions.Regex.Replace(htmlText, "(^\s*<body>\s*|\s*</body>\s*$)", String.Empty)
            End If
        End Function

        Private Shared _CustomHtmlDcementExporterOptions As DevExpress.XtraRichEdit.Export.HtmlDocumentExporterOptions

        ''' <summary>
        ''' Created on first use and then shared by all editors, so any change to the returned
        ''' object affects every later export.
        ''' </summary>
        Friend Shared Function GetCustomHtmlDocumentExporterOptions() As DevExpress.XtraRichEdit.Export.HtmlDocumentExporterOptions
            If _CustomHtmlDcementExporterOptions Is Nothing Then
                _CustomHtmlDcementExporterOptions = New DevExpress.XtraRichEdit.Export.HtmlDocumentExporterOptions

                With _CustomHtmlDcementExporterOptions
                    .ExportRootTag = DevExpress.XtraRichEdit.Export.Html.ExportRootTag.Body
                    .CssPropertiesExportType = DevExpress.XtraRichEdit.Export.Html.CssPropertiesExportType.Inline
                End With
            End If

            Return _CustomHtmlDcementExporterOptions
        End Function

        ''' <summary>
        ''' Restores the caret and selection that were stored on a MyRichEditControl. A stored caret
        ''' at offset 0 is not restored, and each part is skipped when nothing was stored. Other
        ''' editor types are ignored.
        ''' </summary>
        Friend Shared Sub SetPreviousCaretPositionAndRange(edit As RichEditControl)
            If TypeOf edit Is MyRichEditControl Then
                Dim oldEdit As MyRichEditControl = CType(edit, MyRichEditControl)
                If oldEdit.PreviousCaretPosition IsNot Nothing AndAlso oldEdit.PreviousCaretPosition.ToInt > 0 Then
                    edit.Document.CaretPosition = oldEdit.PreviousCaretPosition
                End If
                If oldEdit.PreviousSelection IsNot Nothing Then
                    edit.Document.Selection = oldEdit.PreviousSelection
                End If
            End If
        End Sub

        ''' <summary>
        ''' Same restore rules as SetPreviousCaretPositionAndRange, applied to the caret and
        ''' selection stored under the BeforeConvert names.
        ''' </summary>
        Friend Shared Sub SetBeforeConvertCaretPositionAndRange(edit As RichEditControl)
            If TypeOf edit Is MyRichEditControl Then
                Dim oldEdit As MyRichEditControl = CType(edit, MyRichEditControl)
                If oldEdit.BeforeConvertCaretPosition IsNot Nothing AndAlso oldEdit.BeforeConvertCaretPosition.ToInt > 0 Then
                    edit.Document.CaretPosition = oldEdit.BeforeConvertCaretPosition
                End If
                If oldEdit.BeforeConvertSelection IsNot Nothing Then
                    edit.Document.Selection = oldEdit.BeforeConvertSelection
                End If
            End If
        End Sub
    End Class

End Namespace
