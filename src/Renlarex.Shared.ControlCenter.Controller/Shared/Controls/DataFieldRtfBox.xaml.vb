' Wraps a rich text editor, found by name as PART_Editor, behind the data field control interface
' and keeps it in step with a DataFieldRtfBoxViewModel held as DataContext. The ViewModel setter
' subscribes to the view model's DataFieldToViewEvent and, unless the model is external, to its
' InsertText event, so the view model can request focus, query the uncommitted text or push text
' into the editor. Editor events write RTF back into ValueObject, resize template editors, and
' record caret and selection through RichtextEditHelper so focus and menu actions can restore
' them. A one-shot timer redoes sizing when the control was hidden at load and later becomes
' visible.
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Media
Imports System.Windows.Threading

Imports Renlarex.[Shared].ControlCenter.Controller.Tools.UIHelper


Namespace [Shared].Controls

Partial Friend Class DataFieldRtfBox
    Implements IDataFieldControlCommon

    ''' <summary>
    ''' The flag must be stored before SetViewModel, because the ViewModel setter reads
    ''' _externalViewModel to decide whether to subscribe to InsertText.
    ''' </summary>
    Public Overloads Sub SetViewModel(ByVal vm As DataFieldViewModel, ByVal registerPropertyChanged As Boolean) Implements IDataFieldControlCommon.SetViewModel
        _externalViewModel = registerPropertyChanged
        SetViewModel(vm)
    End Sub

    Public Overloads Sub SetViewModel(ByVal vm As DataFieldViewModel) Implements IDataFieldControlCommon.SetViewModel
        ' A view model of another type becomes Nothing, which clears the DataContext and logs a
        ' warning in the setter.
        ViewModel = TryCast(vm, DataFieldRtfBoxViewModel)
    End Sub

    Public Function GetViewModel() As DataFieldViewModel Implements IDataFieldControlCommon.GetViewModel
        Return ViewModel
    End Function

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
    End Sub


    ''' <summary>
    ''' One-shot timer: RedrawTimer_Tick stops it and sets it to Nothing, so the delayed redraw
    ''' happens at most once per control.
    ''' </summary>
    Private redrawTimer As DispatcherTimer = New DispatcherTimer

    ''' <summary>
    ''' Set by ShowRichEditContextMenu and passed to ConfigContextMenu when the popup menu opens, so
    ''' the menu can be placed at the button that asked for it.
    ''' </summary>
    Private _placementTargetButton As System.Windows.Controls.Button


    Private Sub OnButtonGotFocus(sender As Object, e As EventArgs) Handles RtfButtonEdit1.GotFocus
        ' Runs only when keyboard focus was still inside the rich editor, and then hands focus
        ' back to the editor instead of keeping it on the button.
        If TypeOf Keyboard.FocusedElement Is MyRichEditControl Then
            'There was a gotfocus on the button but the richtexteditor had focus before

            Dim rtfEdit As DevExpress.Xpf.RichEdit.RichEditControl = FindVisualChildByName(Of DevExpress.Xpf.RichEdit.RichEditControl)(Me, "PART_Editor")
            'Set to the end
            If rtfEdit.Document.CaretPosition = rtfEdit.Document.Range.Start Then
                ' A caret left at the document start is moved to the end, so returning focus does
                ' not put the cursor before existing text.
                rtfEdit.Document.CaretPosition = rtfEdit.Document.Range.End
            End If

            'Give the rtfedit focus
            rtfEdit.KeyCodeConverter.Focus()

            'Reset the caret position and range (happen when initializing the button
            RichtextEditHelper.SetPreviousCaretPositionAndRange(rtfEdit)

        End If
    End Sub

    ''' <summary>
    ''' True when the control was given its view model with registerPropertyChanged set, and in that
    ''' case InsertText requests are left to other handlers.
    ''' </summary>
    Private _externalViewModel As Boolean = False

    'Do we want to support a Text/Text = "bla" ?
    Public Property Text As String
        Get
            ' Reads ValueObject and writes Value on the view model; it does not go through the
            ' TextProperty dependency property declared below.
            Return ViewModel.ValueObject
        End Get
        Set(value As String)
            ViewModel.Value = value
        End Set
    End Property

    '######################  Generic part ##############################

    Public Property ViewModel As DataFieldRtfBoxViewModel
        Get
            Return TryCast(Me.DataContext, DataFieldRtfBoxViewModel)
        End Get
        Set(value As DataFieldRtfBoxViewModel)
            Dim oldValue As DataFieldRtfBoxViewModel = ViewModel
            ' Handlers are removed from the previous model only when it is a different instance,
            ' so the old model stops driving this control.
            If oldValue IsNot Nothing AndAlso oldValue IsNot value Then
                RemoveHandler oldValue.DataFieldToViewEvent, AddressOf OnDataFieldToView
                RemoveHandler oldValue.InsertText, AddressOf OnInsertText
            End If
            Me.DataContext = value

            If value IsNot Nothing Then
                ' Keeps the first GridDefaultHeight above 30 while the stored value is still about
                ' zero. For example, with a stored 0, a model with 120 stores 120, and a later
                ' model with 200 leaves it at 120.
                If value.GridDefaultHeight > 30 AndAlso _initialGridDefaultHeight < 0.1 Then
                    _initialGridDefaultHeight = value.GridDefaultHeight
                End If

                If Not value.ButtonPositionLeft Then
                    'We cannot make the button invisible as the focus will be on the button before the richtext -> temp solution
                    RtfButtonEdit1.Buttons.Clear()
                End If

                'Delegate for setting the focus
                RemoveHandler value.DataFieldToViewEvent, AddressOf OnDataFieldToView
                ' Removing before adding stops duplicate subscriptions when the same model is
                ' assigned again; removing a handler that was never attached does nothing.
                RemoveHandler value.InsertText, AddressOf OnInsertText
                AddHandler value.DataFieldToViewEvent, AddressOf OnDataFieldToView
                If Not _externalViewModel Then
                    AddHandler value.InsertText, AddressOf OnInsertText
                End If
            Else
                ' Assigning Nothing is logged as a warning rather than raising an error.
                Renlarex.Core.Logging.ILoggerExtension.LogWarning(TraceLog.Logger, "DataContext of DataFieldRtfBox has been set to nothing.")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The ByRef handled flag lets only the first subscriber insert the text when several controls
    ''' listen to the same view model.
    ''' </summary>
    Private Sub OnInsertText(textInsert As String, ByRef handled As Boolean)
        If handled Then Return
        handled = True
        Me.InsertText(textInsert)
    End Sub

    Public Sub InsertText(text As String)
        ' Empty or Nothing text, or a missing PART_Editor, returns without changing the document.
        If String.IsNullOrEmpty(text) Then Return

        Dim editor As DevExpress.Xpf.RichEdit.RichEditControl = FindVisualChildByName(Of DevExpress.Xpf.RichEdit.RichEditControl)(Me, "PART_Editor")
        If editor Is Nothing Then
            Return
        End If
        Dim validateAsHTML As Boolean = False

        ' HTML-formatted models ask the helper to validate the inserted text as HTML.
        If ViewModel IsNot Nothing AndAlso ViewModel.IsFormattedAsHTML Then
            validateAsHTML = True
        End If

        RichtextEditHelper.InsertText(editor, text, validateAsHTML)
    End Sub

    Public Sub ShowRichEditContextMenu(sender As System.Windows.Controls.Button)
        _placementTargetButton = sender
        Dim editor As DevExpress.Xpf.RichEdit.RichEditControl = FindVisualChildByName(Of DevExpress.Xpf.RichEdit.RichEditControl)(Me, "PART_Editor")
        If TypeOf editor Is MyRichEditControl Then
            Dim myEditor As MyRichEditControl = DirectCast(editor, MyRichEditControl)
            ' Selection and caret are saved before Focus moves them, so the context menu can act
            ' on what the user had selected.
            myEditor.PreviousSelection = editor.Document.Selection
            myEditor.PreviousCaretPosition = editor.Document.CaretPosition
        End If
        editor.Focus()

        RichtextEditHelper.TriggerContextMenu(editor)
    End Sub

    Private Sub OnDataFieldToView(sender As Object, e As DataFieldToViewEventArgs)
        Select Case e.Type
            Case DataFieldToViewEnum.SetKeyboardFocus
                ' VB passes e.Cancel ByRef with copy-back, so the event args leave with Cancel set
                ' to False.
                OnSetKeyboardFocus(sender, e.Cancel)
            Case DataFieldToViewEnum.UpdateSourceValue
                OnUpdateSourceValue(sender, New EventArgs())
            Case DataFieldToViewEnum.UncommittedValue
                ' e.Value receives the editor's display text through the ByRef parameter.
                OnUncommittedValue(sender, e.Value)
        End Select
        ' Every event type, including ones not matched above, is marked handled.
        e.Handled = True
    End Sub

    Private Sub OnSetKeyboardFocus(sender As Object, ByRef cancel As Boolean)
        ' Deferring to Input priority lets pending layout finish before focusing, and the call
        ' returns before focus is actually set.
        Me.Dispatcher.BeginInvoke(New Action(Sub()
                                                 SetFocusToPART_Editor(Me)
                                             End Sub), DispatcherPriority.Input)
        cancel = False
    End Sub

    Private Sub OnUpdateSourceValue(sender As Object, e As EventArgs)

    End Sub

    Private Sub OnUncommittedValue(sender As Object, ByRef value As String)
        ' Reports the editor's current display text as the uncommitted value.
        value = RtfButtonEdit1.DisplayText
    End Sub


    Private Sub DataFieldTextBox_Loaded(sender As Object, e As RoutedEventArgs) Handles MyBase.Loaded
        If ViewModel IsNot Nothing Then
            ' First-focus runs once per view model: DoneFirstFocus stays set across later Loaded
            ' events.
            If ViewModel.HasFirstFocus AndAlso Not ViewModel.DoneFirstFocus Then
                Me.OnSetKeyboardFocus(Me, False)
                ViewModel.DoneFirstFocus = True
            End If
        End If
    End Sub

#Region "Initial size and cfg"
    Private _initialGridDefaultHeight As Double = 0
    Private _wasNotVisibleWhenLoaded As Boolean = False

    Private Sub RichEditControl_Loaded(sender As Object, e As RoutedEventArgs)
        Dim editor As DevExpress.Xpf.RichEdit.RichEditControl = sender
        ' Recorded so Richtext_VisibleChanged can size the editor once it first becomes visible.
        _wasNotVisibleWhenLoaded = Not IsVisible
        If ViewModel.IsTemplate Then

            ' Sizing is skipped for empty or hidden editors, because measured heights are not
            ' usable then.
            If editor.Document.Length > 0 AndAlso Me.IsVisible Then

                RichtextEditHelper.SetHeightAndArrangeScrollbars(editor)
            End If
            ' Remove-then-add keeps a single ContentChanged subscription when Loaded fires more
            ' than once.
            RemoveHandler editor.ContentChanged, AddressOf Richtext_ContentChanged
            AddHandler editor.ContentChanged, AddressOf Richtext_ContentChanged

        End If

        ' The host's MoveAfterEnter setting decides how the editor treats the Enter key.
        RichtextEditHelper.InitControl(editor, ViewModel.ParentViewModel.Presenter.Host.AppInfo.MoveAfterEnter)
    End Sub

    Private Sub RichEditControl_DocumentLoaded(sender As Object, e As EventArgs)
        Dim editor As DevExpress.Xpf.RichEdit.RichEditControl = sender
        ' Only HTML-formatted models get the default font, a saved caret and range before
        ' conversion, and the custom URI provider, which is registered only if the editor offers
        ' IUriProviderService.
        If ViewModel IsNot Nothing AndAlso ViewModel.IsFormattedAsHTML Then
            RichtextEditHelper.SetDocumentDefaultFont(editor, True)
            RichtextEditHelper.SetBeforeConvertCaretPositionAndRange(editor)

            Dim provider As DevExpress.Office.Services.IUriProviderService = editor.GetService(Of DevExpress.Office.Services.IUriProviderService)()
            If provider IsNot Nothing Then
                provider.RegisterProvider(New CustomUriProvider())
            End If
        End If
    End Sub

    Private Sub Richtext_ContentChanged(sender As Object, e As EventArgs)
        Dim editor As DevExpress.Xpf.RichEdit.RichEditControl = sender
        ' Template editors only resize; non-HTML editors write their RTF back into ValueObject;
        ' HTML content is not written back here.
        If ViewModel.IsTemplate Then
            RichtextEditHelper.SetHeightAndArrangeScrollbars(editor)
        ElseIf Not ViewModel.IsFormattedAsHTML Then
            ViewModel.ValueObject = editor.Document.RtfText
        End If

        ' Caret and range are recorded after every change so later focus and menu actions can
        ' restore them.
        RichtextEditHelper.SetPreviousCaretPositionAndRange(editor)

    End Sub

#End Region

    Private Sub DataFieldTextBox_OnGotFocus(sender As Object, e As RoutedEventArgs)
        CtlBorder.BorderBrush = New SolidColorBrush(Color.FromRgb(193, 205, 233)) '{193, 205, 233}
    End Sub

    Private Sub DataFieldTextBox_OnLostFocus(sender As Object, e As RoutedEventArgs)
        CtlBorder.BorderBrush = New SolidColorBrush(Color.FromRgb(230, 230, 250)) '{230, 230, 250}
    End Sub

    Private Sub DataFieldTextBox_OnPopupMenuShowing(sender As Object, e As DevExpress.Xpf.RichEdit.PopupMenuShowingEventArgs)
        'see CustomizeMenuItems on XtraRichEdit Topics.
        If e IsNot Nothing Then
            ' The function button title comes from GetFunctionButtonTitle called with the function
            ' name, or is empty when no delegate is set; the placement button is whatever
            ' ShowRichEditContextMenu last stored.
            RichtextEditHelper.ConfigContextMenu(e.Menu, ViewModel.FunctionButtonFunctionName, If(ViewModel.GetFunctionButtonTitle IsNot Nothing, ViewModel.GetFunctionButtonTitle.Invoke(ViewModel.FunctionButtonFunctionName), ""), ViewModel.FunctionButtonCommand, ViewModel.FunctionButtonImageSource, ViewModel.FunctionButtonVisibility, FindVisualChildByName(Of DevExpress.Xpf.RichEdit.RichEditControl)(Me, "PART_Editor"), _placementTargetButton)
        End If
    End Sub

    Private Sub DataFieldTextBox_OnSizeChanged(sender As Object, e As SizeChangedEventArgs)
        ' Each resize scrolls the editor back to the top.
        CType(sender, DevExpress.Xpf.RichEdit.RichEditControl).VerticalScrollValue = 0
    End Sub


    Private Sub RedrawTimer_Tick(sender As Object, e As EventArgs)
        ' The Nothing check makes any further tick do nothing after the first one has run.
        If redrawTimer IsNot Nothing Then
            redrawTimer.Stop()
            redrawTimer = Nothing

            Dim editor As DevExpress.Xpf.RichEdit.RichEditControl = FindVisualChildByName(Of DevExpress.Xpf.RichEdit.RichEditControl)(Me, "PART_Editor")
            If ViewModel.IsTemplate Then
                RichtextEditHelper.SetHeightAndArrangeScrollbars(editor)
            End If
        End If
    End Sub

    Private Sub Richtext_VisibleChanged(ByVal sender As Object, ByVal e As DependencyPropertyChangedEventArgs) Handles Me.IsVisibleChanged
        ' Only the first visibility change after a hidden load is handled, and the flag is cleared
        ' whether or not the timer starts.
        If _wasNotVisibleWhenLoaded Then
            If CBool(e.NewValue) AndAlso redrawTimer IsNot Nothing Then
                ' A 1 ms tick runs through the dispatcher, so sizing happens after the now-visible
                ' control has been laid out, for example when a hidden tab is opened.
                redrawTimer.Interval = New TimeSpan(0, 0, 0, 0, 1)
                AddHandler redrawTimer.Tick, AddressOf RedrawTimer_Tick
                redrawTimer.Start()
            End If
            _wasNotVisibleWhenLoaded = False
        End If
    End Sub

    Private Sub RichEditControl_SelectionChanged(sender As Object, e As EventArgs)
        'to avoid the deletion of rtf celments when user clicks new thing and do a font modificaiton
        ' like its done in Word and otehr apps

        If TypeOf sender Is MyRichEditControl Then
            ' Only caret positions of zero or above are saved as the previous caret position.
            If DirectCast(sender, MyRichEditControl).Document.CaretPosition.ToInt() > -1 Then
                DirectCast(sender, MyRichEditControl).PreviousCaretPosition = DirectCast(sender, MyRichEditControl).Document.CaretPosition
            End If
        End If
    End Sub


    Private Sub RichEditControl_ModifiedChanged(sender As Object, e As EventArgs)
        If TypeOf sender Is MyRichEditControl Then
            Dim editor As MyRichEditControl = DirectCast(sender, MyRichEditControl)
            ' Any change of the modified state reapplies the default font, in HTML mode when the
            ' model is HTML-formatted.
            RichtextEditHelper.SetDocumentDefaultFont(editor, ViewModel.IsFormattedAsHTML)
        End If
    End Sub

    ''' <summary>
    ''' Registers a Text dependency property with an empty-string default that binds two-way by
    ''' default.
    ''' </summary>
    Public Shared ReadOnly TextProperty As DependencyProperty = DependencyProperty.Register("Text", GetType(String), GetType(DataFieldRtfBox), New FrameworkPropertyMetadata("", FrameworkPropertyMetadataOptions.BindsTwoWayByDefault))

End Class
End Namespace
