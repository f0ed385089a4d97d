' DevExpress rich-text editor subclass that adds bindable IsReadOnly and HtmlTextBindable
' dependency properties and its own Tab handling. A change callback pushes IsReadOnly into the
' editor's ReadOnly property, while HtmlTextBindable is only stored as a two-way-by-default value.
' When focus arrives by Tab on a field whose view model is not a tab stop, focus moves on to the
' next or previous element and that element's field view model is told it has focus. The F12
' shortcut is removed on load, and four properties hold caret and selection positions that other
' code sets and reads.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports DevExpress.Xpf.RichEdit

Namespace [Shared].Controls
Public Class MyRichEditControl
    Inherits RichEditControl

    ''' <summary>
    ''' Defaults to False. The callback mirrors each change into the base control's ReadOnly, so a
    ''' binding such as the one set by DataFieldRTFRowSourceBindingHelper controls editability.
    ''' </summary>
    Public Shared ReadOnly IsReadOnlyProperty As DependencyProperty = DependencyProperty.Register("IsReadOnly", GetType(Boolean), GetType(MyRichEditControl), New FrameworkPropertyMetadata(False, AddressOf OnIsReadOnlyChanged))

    Private Shared Sub OnIsReadOnlyChanged(obj As DependencyObject, e As DependencyPropertyChangedEventArgs)
        Dim richEditControl = TryCast(obj, MyRichEditControl)
        If richEditControl Is Nothing Then
            Return
        End If
        richEditControl.ReadOnly = richEditControl.IsReadOnly
    End Sub

    Public Property IsReadOnly() As Boolean
        Get
            Return CBool(GetValue(IsReadOnlyProperty))
        End Get
        Set(ByVal value As Boolean)
            SetValue(IsReadOnlyProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' Registered with BindsTwoWayByDefault, so bindings that name no mode still write back to
    ''' their source. The default value is an empty string.
    ''' </summary>
    Public Shared ReadOnly HtmlTextBindableProperty As DependencyProperty = DependencyProperty.Register("HtmlTextBindable", GetType(String), GetType(MyRichEditControl), New FrameworkPropertyMetadata("", FrameworkPropertyMetadataOptions.BindsTwoWayByDefault))

    Public Property HtmlTextBindable() As String
        Get
            Return CStr(GetValue(HtmlTextBindableProperty))
        End Get
        Set(ByVal value As String)
            SetValue(HtmlTextBindableProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' zentrale Steuerung, ob RichTextBox im Tab Ablauf berücksichtigt werden soll oder nicht
    ''' aufgrund IsTabSto Property der dahinterliegenden DataFieldRtfBoxViewModel Klasse
    ''' </summary>
    Protected Overrides Sub OnGotKeyboardFocus(e As KeyboardFocusChangedEventArgs)
        ' tabbing bei richttextfeldern muss komplett überschrieben werden, sonst Tab nicht richtig als Trigger interpretiert
        If Not HasMovedToNextUiElementDueToTab(e) Then
            ' The base handler runs only when focus was not passed on, so an editor skipped by Tab
            ' never processes the focus it briefly received.
            MyBase.OnGotKeyboardFocus(e)
        End If
    End Sub

    ''' <summary>
    ''' Wenn das enthaltene DataFieldRtfBoxViewModel nicht als TabStop gesetzt ist, muss man als UIElement die passende Navigation unterstützen.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <returns>True wenn keine weitere Aktion nötig ist</returns>
    Private Function HasMovedToNextUiElementDueToTab(e As KeyboardFocusChangedEventArgs) As Boolean
        ' The field view model is found two levels up: the editor's DataContext is a DevExpress
        ' ButtonEdit, whose DataContext is the DataFieldViewModel. Without a ButtonEdit the editor
        ' counts as a tab stop and nothing is redirected.
        Dim buttonEdit = TryCast(DataContext, DevExpress.Xpf.Editors.ButtonEdit)

        Dim tabStop = True
        Dim nextElement As Boolean = False
        If buttonEdit IsNot Nothing Then
            Dim fieldViewModel = TryCast(buttonEdit.DataContext, DataFieldViewModel)
            tabStop = fieldViewModel.IsTabStop
        End If

        ' Only focus that arrives while Tab is held down is redirected, so a click or programmatic
        ' focus on a non-tab-stop editor still reaches it. Shift+Tab moves to the previous element
        ' and plain Tab to the next.
        If tabStop = False AndAlso Keyboard.IsKeyDown(Key.Tab) Then
            Dim elementWithFocus As UIElement = TryCast(e.KeyboardDevice.FocusedElement, UIElement)
            Dim direction As FocusNavigationDirection
            If ((Keyboard.Modifiers And ModifierKeys.Shift) = ModifierKeys.Shift) Then
                direction = FocusNavigationDirection.Previous
            Else
                direction = FocusNavigationDirection.Next
            End If

            Dim requestToNextElement = New TraversalRequest(direction)

            If elementWithFocus IsNot Nothing Then

                requestToNextElement.Wrapped = True
                ' MoveFocus starts from the element that currently holds keyboard focus and
                ' returns whether focus actually moved. Only then are the view model notified, the
                ' event marked handled and True returned.
                nextElement = elementWithFocus.MoveFocus(requestToNextElement)

                If nextElement Then
                    ' set focus for DataFieldViewModel, damit auch weitere weiche Events ausgelöst werden
                    If TypeOf e.KeyboardDevice.FocusedElement Is TextBox Then
                        Dim textBoxElement As TextBox = TryCast(e.KeyboardDevice.FocusedElement, TextBox)
                        If textBoxElement.DataContext IsNot Nothing Then
                            If TypeOf textBoxElement.DataContext Is DevExpress.Xpf.Editors.TextEdit Then
                                Dim textEdit = TryCast(textBoxElement.DataContext, DevExpress.Xpf.Editors.TextEdit)
                                If textEdit.DataContext IsNot Nothing Then
                                    Dim fieldViewModel = TryCast(textEdit.DataContext, DataFieldViewModel)
                                    If fieldViewModel IsNot Nothing Then
                                        fieldViewModel.SetFocus()
                                    End If
                                End If
                            End If
                        End If
                    ElseIf TypeOf e.KeyboardDevice.FocusedElement Is TextBlock Then

                        Dim textElem As TextBlock = TryCast(e.KeyboardDevice.FocusedElement, TextBlock)
                        ' here DeviDate Textblock
                        If textElem.DataContext IsNot Nothing AndAlso TypeOf textElem.DataContext Is DevExpress.Xpf.Editors.ComboBoxEdit Then
                            Dim comboBoxEdit = TryCast(textElem.DataContext, DevExpress.Xpf.Editors.ComboBoxEdit)
                            If comboBoxEdit.DataContext IsNot Nothing Then
                                Dim fieldViewModel = TryCast(comboBoxEdit.DataContext, DataFieldViewModel)
                                If fieldViewModel IsNot Nothing Then
                                    fieldViewModel.SetFocus()
                                End If
                            End If
                        End If
                    End If
                    ' Marking the event handled stops further routing of this focus change past
                    ' the editor.
                    e.Handled = True
                End If
            End If
        End If
        Return nextElement
    End Function

    ''' <summary>
    ''' Dem PressedF12 Event kann nicht gefolgt werden, daher den Shortcut wieder entfernen
    ''' </summary>
    Private Sub MyRichEditControl_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        ' Removes the F12 binding that has no modifier keys, so the editor no longer runs its own
        ' command for that key.
        RemoveShortcutKey(System.Windows.Forms.Keys.F12, System.Windows.Forms.Keys.None)
    End Sub

#Region "Properties"

    ''' <summary>
    ''' This and the three properties below are plain storage with no logic in this class; code
    ''' elsewhere sets and reads them around caret and selection changes.
    ''' </summary>
    Public Property PreviousCaretPosition As DevExpress.XtraRichEdit.API.Native.DocumentPosition
        Get
            Return m_PreviousCaretPosition
        End Get
        Set(value As DevExpress.XtraRichEdit.API.Native.DocumentPosition)
            m_PreviousCaretPosition = value
        End Set
    End Property
    Private m_PreviousCaretPosition As DevExpress.XtraRichEdit.API.Native.DocumentPosition

    Public Property PreviousSelection As DevExpress.XtraRichEdit.API.Native.DocumentRange
        Get
            Return m_PreviousSelection
        End Get
        Set(value As DevExpress.XtraRichEdit.API.Native.DocumentRange)
            m_PreviousSelection = value
        End Set
    End Property
    Private m_PreviousSelection As DevExpress.XtraRichEdit.API.Native.DocumentRange

    Public Property BeforeConvertCaretPosition As DevExpress.XtraRichEdit.API.Native.DocumentPosition
        Get
            Return m_BeforeConvertCaretPosition
        End Get
        Set(value As DevExpress.XtraRichEdit.API.Native.DocumentPosition)
            m_BeforeConvertCaretPosition = value
        End Set
    End Property
    Private m_BeforeConvertCaretPosition As DevExpress.XtraRichEdit.API.Native.DocumentPosition

    Public Property BeforeConvertSelection As DevExpress.XtraRichEdit.API.Native.DocumentRange
        Get
            Return m_BeforeConvertSelection
        End Get
        Set(value As DevExpress.XtraRichEdit.API.Native.DocumentRange)
            m_BeforeConvertSelection = value
        End Set
    End Property
    Private m_BeforeConvertSelection As DevExpress.XtraRichEdit.API.Native.DocumentRange
#End Region


End Class

End Namespace
