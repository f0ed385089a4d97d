' Gathers WPF helpers used by the controller: visual and logical tree searches, shortcut tooltip
' text, a nested dispatcher frame pump, numeric edit masks, resource lookup, dispatcher invocation
' with cancellation, and Tab-key checks. The tree searches build on one another: TryFindParent
' climbs through GetParentObject, ActivateDocumentPanel and SetFocusToElementname use that climb
' and the name search, and the validation focus helper uses the type search. The three shortcut
' methods decode a FunctionShortcut the same way and hand off to GetShortcutDescription. The only
' module state is the cached frame-exit callback and the shared DevExpress threading-detection
' monitor.
#Region "Imports"

Imports System.Collections.Generic
Imports System.Globalization
Imports System.Runtime.CompilerServices
Imports System.Text
Imports System.Threading
Imports System.Threading.Tasks
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Ink
Imports System.Windows.Input
Imports System.Windows.Media
Imports System.Windows.Threading
Imports DevExpress.Xpf.Core
Imports DevExpress.Xpf.Docking
Imports DevExpress.Xpf.Editors.Helpers
Imports Renlarex.Core.Logging
Imports Renlarex.Core.Tools

#End Region

Namespace Tools

    Public Module UIHelper

#Region "Private constants"

        ''' <summary>
        ''' Created once and reused by every DoEvents call; ExitFrame receives the DispatcherFrame
        ''' as its state argument.
        ''' </summary>
        Private exitFrameCallback As New DispatcherOperationCallback(AddressOf ExitFrame)

#End Region

#Region "Public Methods"

        ''' <summary>
        ''' Starts at the parent of child, not child itself, and climbs one GetParentObject step at
        ''' a time. It returns the first ancestor assignable to T, or Nothing when child is Nothing
        ''' or the root is passed without a match.
        ''' </summary>
        Public Function TryFindParent(Of T As DependencyObject)(child As DependencyObject) As T

            Dim parentObject As DependencyObject = GetParentObject(child)

            If parentObject Is Nothing Then Return Nothing

            'check if the parent matches the type we're looking for
            Dim parent As T = TryCast(parentObject, T)
            If parent IsNot Nothing Then
                Return parent
            Else
                'use recursion to proceed with next level
                Return TryFindParent(Of T)(parentObject)
            End If

        End Function

        ''' <summary>
        ''' Content elements such as text runs are not visuals, so VisualTreeHelper.GetParent cannot
        ''' be used on them. They are resolved through their content parent first and then their
        ''' logical Parent. Every other object goes to the visual tree.
        ''' </summary>
        Public Function GetParentObject(child As DependencyObject) As DependencyObject

            If child Is Nothing Then Return Nothing

            '__Handle content elements separately

            Dim childContent As ContentElement = TryCast(child, ContentElement)

            If childContent IsNot Nothing Then
                Dim parent As DependencyObject = ContentOperations.GetParent(childContent)
                If parent IsNot Nothing Then Return parent

                Dim fce As FrameworkContentElement = CType(childContent, FrameworkContentElement)
                Return If(fce Is Nothing, Nothing, fce.Parent)
            End If

            '__Also try searching for parent in framework elements (such as DockPanel, etc)

            Return VisualTreeHelper.GetParent(child)

        End Function

        ''' <summary>
        ''' Depth-first, pre-order search in child index order. The first element whose Name equals
        ''' name is returned cast to T, and its own subtree is not searched. The VB = comparison
        ''' treats Nothing and an empty string as equal, so passing Nothing matches the first
        ''' unnamed element.
        ''' </summary>
        Public Function FindVisualChildByName(Of T As DependencyObject)(parent As DependencyObject, name As String) As T

            For i As Integer = 0 To VisualTreeHelper.GetChildrenCount(parent) - 1
                Dim child As DependencyObject = VisualTreeHelper.GetChild(parent, i)
                Dim controlName As String = CStr(child.GetValue(FrameworkElement.NameProperty))

                If controlName = name Then
                    Return CType(child, T)
                Else
                    Dim result As T = FindVisualChildByName(Of T)(child, name)
                    If result IsNot Nothing Then Return result
                End If
            Next

            Return Nothing
        End Function

        ''' <summary>
        ''' Uses the same walk as the name search, but an element is returned only when it is a T
        ''' and predicate accepts it. Elements of other types are skipped, yet their children are
        ''' still searched.
        ''' </summary>
        Public Function FindVisualChildByPredicate(Of T As DependencyObject)(parent As DependencyObject, predicate As Predicate(Of T)) As T

            For i As Integer = 0 To VisualTreeHelper.GetChildrenCount(parent) - 1

                Dim child As DependencyObject = VisualTreeHelper.GetChild(parent, i)
                Dim childTyped As T = TryCast(child, T)

                If childTyped IsNot Nothing AndAlso predicate.Invoke(childTyped) Then
                    Return childTyped
                Else
                    Dim result As T = FindVisualChildByPredicate(Of T)(child, predicate)
                    If result IsNot Nothing Then Return result
                End If

            Next

            Return Nothing
        End Function

        ''' <summary>
        ''' Collects every match in depth-first order but does not look inside a matched element, so
        ''' a same-named element nested in another match is not returned. String.Equals here, unlike
        ''' the = in FindVisualChildByName, does not treat Nothing as equal to an empty name.
        ''' </summary>
        Public Function FindAllVisualChildsByName(Of T As DependencyObject)(parent As DependencyObject, name As String) As List(Of T)
            Dim childsFound As New List(Of T)()

            For i As Integer = 0 To VisualTreeHelper.GetChildrenCount(parent) - 1
                Dim child As DependencyObject = VisualTreeHelper.GetChild(parent, i)
                Dim controlName As String = CStr(child.GetValue(FrameworkElement.NameProperty))

                If String.Equals(controlName, name) Then
                    childsFound.Add(CType(child, T))
                Else
                    Dim result As List(Of T) = FindAllVisualChildsByName(Of T)(child, name)
                    If result IsNot Nothing Then
                        childsFound.AddRange(result)
                    End If
                End If
            Next

            Return childsFound
        End Function

        ''' <summary>
        ''' Returns all outermost elements of type T. The children of a match are not visited, so T
        ''' instances nested inside another T are left out.
        ''' </summary>
        Public Function FindAllVisualChildsByType(Of T As DependencyObject)(parent As DependencyObject) As List(Of T)
            Dim childsFound As New List(Of T)()

            For i As Integer = 0 To VisualTreeHelper.GetChildrenCount(parent) - 1
                Dim child As DependencyObject = VisualTreeHelper.GetChild(parent, i)

                If TypeOf child Is T Then
                    childsFound.Add(CType(child, T))
                Else
                    Dim result As List(Of T) = FindAllVisualChildsByType(Of T)(child)
                    If result IsNot Nothing Then
                        childsFound.AddRange(result)
                    End If
                End If
            Next

            Return childsFound
        End Function

        ''' <summary>
        '''    Builds Tooltiptext (e.g.: Ctrl+Alt+A) of given shortcut in current language
        ''' </summary>
        Public Function GetShortcutDescription(key As Key, modifiers As ModifierKeys) As String

            ' Modifiers are added in the fixed order Control, Alt, Shift, Windows, each as its
            ' localized abbreviation from the resources.
            Dim list As New List(Of String)()

            If (modifiers And ModifierKeys.Control) = ModifierKeys.Control Then
                list.Add(My.Resources.Resources.ModifierKeyAbbreviation_Control)
            End If
            If (modifiers And ModifierKeys.Alt) = ModifierKeys.Alt Then
                list.Add(My.Resources.Resources.ModifierKeyAbbreviation_Alt)
            End If
            If (modifiers And ModifierKeys.Shift) = ModifierKeys.Shift Then
                list.Add(My.Resources.Resources.ModifierKeyAbbreviation_Shift)
            End If
            If (modifiers And ModifierKeys.Windows) = ModifierKeys.Windows Then
                list.Add(My.Resources.Resources.ModifierKeyAbbreviation_Windows)
            End If

            ' Only keys whose enum name is one character (the letters A to Z) are written as they
            ' are. Of the longer names, only Insert and Delete produce text, so keys such as F5 or
            ' D1 leave just the modifiers in the result.
            If key.ToString.Length = 1 Then
                list.Add(key.ToString())
            Else
                Select Case key
                    Case Key.Insert
                        list.Add(My.Resources.Resources.KeyAbbreviation_Insert)
                    Case Key.Delete
                        list.Add(My.Resources.Resources.KeyAbbreviation_Delete)
                End Select
            End If

            ' Example: Key.A with Control and Shift gives the Control abbreviation, "+", the Shift
            ' abbreviation, "+", then "A". No modifiers combined with an unmapped key yields an
            ' empty string.
            Return String.Join("+", list)

        End Function

        ''' <summary>
        '''     Tooltiptext of given shortcut in current language is added to current tooltip.
        ''' </summary>
        ''' <param name="shortcut"> The function shortcut </param>
        ''' <param name="wpfButton"> The button to which the tooltip is added </param>
        Public Sub AttachButtonTooltip(shortcut As RealTimeData.Common.Enumerations.FunctionShortcut, wpfButton As Button)
            ' A FunctionShortcut packs the modifiers in the thousands and the key below them. The
            ' value 2044 gives modifiers 2 (Control) and key 44 (Key.A), so the text reads as Ctrl
            ' plus A in the current resource language.
            Dim modifiers As ModifierKeys = shortcut \ 1000
            Dim shortcutKey As Key = shortcut Mod 1000
            ' An empty tooltip is replaced by the shortcut text, and a plain tooltip value becomes
            ' the string "old (shortcut)". A ToolTip object keeps its instance, and only its
            ' Content is rewritten.
            If wpfButton.ToolTip Is Nothing Then
                wpfButton.ToolTip = GetShortcutDescription(shortcutKey, modifiers)
            Else
                Dim buttonToolTip As ToolTip = TryCast(wpfButton.ToolTip, ToolTip)
                If buttonToolTip Is Nothing Then
                    wpfButton.ToolTip = String.Format(CultureInfo.CurrentCulture, "{0} ({1})", wpfButton.ToolTip, GetShortcutDescription(shortcutKey, modifiers))
                Else
                    buttonToolTip.Content = String.Format(CultureInfo.CurrentCulture, "{0} ({1})", buttonToolTip.Content, GetShortcutDescription(shortcutKey, modifiers))
                End If
            End If
        End Sub

        ''' <summary>
        '''     Tooltiptext of given shortcut in current language is added to current tooltip.
        ''' </summary>
        ''' <param name="shortcut"> The function shortcut </param>
        ''' <param name="toolTipContent"> The current tooltip </param>
        Public Sub AttachButtonTooltip(shortcut As RealTimeData.Common.Enumerations.FunctionShortcut, ByRef toolTipContent As Object)
            Dim modifiers As ModifierKeys = shortcut \ 1000
            Dim shortcutKey As Key = shortcut Mod 1000
            ' Existing content is flattened through ToString. Null or empty text is replaced
            ' outright, and anything else becomes "text (shortcut)", written back through the
            ' ByRef argument.
            Dim toolTipText As String = If(toolTipContent IsNot Nothing, toolTipContent.ToString(), Nothing)
            If String.IsNullOrEmpty(toolTipText) Then
                toolTipContent = GetShortcutDescription(shortcutKey, modifiers)
            Else
                toolTipContent = String.Format(CultureInfo.CurrentCulture, "{0} ({1})", toolTipText, GetShortcutDescription(shortcutKey, modifiers))
            End If
        End Sub

        ''' <summary>
        ''' Uses the same decoding as AttachButtonTooltip but returns only the shortcut text.
        ''' </summary>
        Public Function GetShortcutText(shortcut As RealTimeData.Common.Enumerations.FunctionShortcut) As String
            Dim modifiers As ModifierKeys = shortcut \ 1000
            Dim shortcutKey As Key = shortcut Mod 1000
            Return GetShortcutDescription(shortcutKey, modifiers)
        End Function

        ''' <summary>
        '''     Forces the dispatcher to release events of the given priority.
        ''' </summary>
        Public Sub DoEvents(priority As DispatcherPriority)

            ' A nested frame is pushed and the exit callback is queued at the requested priority.
            ' The frame keeps pumping until the dispatcher reaches that callback, which comes
            ' after the work already queued at that priority or above. Any exception is logged and
            ' not rethrown.
            Try
                Dim frame As New DispatcherFrame(True)
                Dim dispatcherOperation As DispatcherOperation = Dispatcher.CurrentDispatcher.BeginInvoke(priority, exitFrameCallback, frame)

                Dispatcher.PushFrame(frame)

                ' If the frame ended before the callback ran, the callback is still queued, so it
                ' is aborted here rather than left in the queue.
                If dispatcherOperation.Status <> DispatcherOperationStatus.Completed Then
                    dispatcherOperation.Abort()
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try

        End Sub

        ''' <summary>
        ''' Setting Continue to False makes PushFrame return once the current operation finishes.
        ''' </summary>
        Private Function ExitFrame(state As Object) As Object
            Dim frame As DispatcherFrame = CType(state, DispatcherFrame)
            frame.Continue = False
            Return Nothing
        End Function


        ''' <summary>
        ''' A move counts as a drag only when either axis moves strictly more than twice the system
        ''' minimum drag distance. With a horizontal minimum of 4, a move of 8 pixels is not a drag
        ''' and a move of 9 is.
        ''' </summary>
        Public Function IsDragging(startPosition As Point, currentPosition As Point) As Boolean
            Dim diff As Vector = startPosition - currentPosition

            If (Math.Abs(diff.X) > 2 * SystemParameters.MinimumHorizontalDragDistance) OrElse (Math.Abs(diff.Y) > 2 * SystemParameters.MinimumVerticalDragDistance) Then
                Return True
            End If

            Return False
        End Function


        ''' <summary>
        ''' Searches the ancestors of d, not d itself, for a DocumentPanel and makes it active.
        ''' Returns False when d is not inside one.
        ''' </summary>
        Public Function ActivateDocumentPanel(d As DependencyObject) As Boolean
            Dim panel As DocumentPanel
            Dim bActivated As Boolean = False

            panel = TryFindParent(Of DocumentPanel)(d)
            If panel IsNot Nothing Then
                panel.IsActive = True
                bActivated = True
            End If

            Return bActivated
        End Function

        Public Sub SetFocusToPART_Editor(d As FrameworkElement)
            SetFocusToElementname(d, "PART_Editor")
        End Sub

        ''' <summary>
        ''' The enclosing DocumentPanel is activated before the search. The first descendant with
        ''' the given name, found by FindVisualChildByName, receives focus; if none is found, a
        ''' warning naming the element and the control is logged.
        ''' </summary>
        Public Sub SetFocusToElementname(d As FrameworkElement, elementName As String)
            Dim element As UIElement

            ActivateDocumentPanel(d)

            element = UIHelper.FindVisualChildByName(Of UIElement)(d, elementName)
            If element IsNot Nothing Then
                element.Focus()
            Else
                TraceLog.Logger.LogWarning("SetFocus: Element '" + elementName + "' nicht gefunden in Control: " + d.Name)
            End If
        End Sub

        ''' <summary>
        ''' Builds a format mask: -1 gives up to four optional decimals, 0 gives none, and n gives a
        ''' fixed n zeros. Example: 2 places, editable, gives "###,###,##0.00"; read-only adds
        ''' "###,###," in front, giving "###,###,###,###,##0.00". Values below -1 are logged and
        ''' return an empty mask.
        ''' </summary>
        Public Function BuildNumericMask(decimalPlaces As Short, isReadOnly As Boolean) As String

            Dim decimalSymbols As String

            'for values with all digits after comma
            If decimalPlaces < -1 Then
                TraceLog.Logger.LogError("{0} is not allowed for numeric mask.", decimalPlaces)

                Return ""
            End If

            decimalSymbols = If(decimalPlaces = -1, ".####",
                If(decimalPlaces = 0, "",
                    "." & New String("0"c, decimalPlaces)))

            Dim str As New StringBuilder()
            str.AppendFormat("{0}###,###,##0{1}",
                            If(isReadOnly, "###,###,", String.Empty),
                            decimalSymbols)

            Return str.ToString()

        End Function

#End Region

#Region "Validation"

        ''' <summary>
        ''' Focuses the first T, in visual-tree order, whose Validation.HasError is set, and returns
        ''' True. The type search skips T elements nested inside another T, so those are never
        ''' checked.
        ''' </summary>
        Public Function TrySetFocusToElementWithValidationErrors(Of T As UIElement)(parent As UIElement) As Boolean

            Dim firstElementWithValidationError As T = FindAllVisualChildsByType(Of T)(parent).FirstOrDefault(Function(e) e.GetValue(System.Windows.Controls.Validation.HasErrorProperty))

            If firstElementWithValidationError IsNot Nothing Then
                firstElementWithValidationError.Focus()
                Return True
            End If

            Return False

        End Function

#End Region

#Region "Styles"

        ''' <summary>
        ''' FindResource searches upward from frameworkElement and already throws when the key is
        ''' absent. The extra checks turn a null or UnsetValue result, or a resource of the wrong
        ''' type, into exceptions that name the key.
        ''' </summary>
        Public Function GetResource(Of T)(frameworkElement As FrameworkElement, styleKey As Object) As T
            If (frameworkElement Is Nothing) Then
                Throw New ArgumentNullException("frameworkElement")
            End If

            Dim resource As Object = frameworkElement.FindResource(styleKey)

            If (resource Is Nothing OrElse resource Is DependencyProperty.UnsetValue) Then
                Throw New Exception(String.Format("Resource '{0}' not found.", styleKey))
            End If

            If (Not TypeOf resource Is T) Then
                Throw New Exception(String.Format("Resource '{0}-{1}' could not be casted to '{2}'.", styleKey, resource.GetType().Name, GetType(T).Name))
            End If

            Return CType(resource, T)
        End Function

#End Region

#Region "Async"

        ''' <summary>
        ''' This is an Async Sub, so the caller cannot await it. An exception from the operation is
        ''' raised on the captured synchronization context instead of returning to the caller.
        ''' </summary>
        <DebuggerStepThrough>
        Public Async Sub VoidAwait(dispOp As DispatcherOperation)
            Await dispOp
        End Sub

#End Region

#Region "ThreadingProblems"

        ''' <summary>
        ''' A single module-wide monitor shared by every caller. Its two lambdas switch DevExpress
        ''' grid threading-problem detection off and back on.
        ''' </summary>
        Private ReadOnly _disableThreadingProblemsDetection As New SimpleLambdaCountMonitor(
            Sub()
                DXGridDataController.DisableThreadingProblemsDetection = True
            End Sub,
            Sub()
                DXGridDataController.DisableThreadingProblemsDetection = False
            End Sub)
        ''' <summary>
        ''' Callers dispose the returned object to end their suppression, which fits the Using
        ''' pattern.
        ''' </summary>
        Public Function BeginSuppressDevExpressThreadingProblemsDetection() As IDisposable
            Return _disableThreadingProblemsDetection.EnterWithSafeDisposable()
        End Function


#End Region

#Region "Invokation"

        ''' <summary>
        ''' An Invalid priority is rejected, and because this is an Async Function the exception
        ''' surfaces through the returned task. The returned task completes as soon as func has been
        ''' started on the dispatcher, not when func's task ends, so the caller does not see func's
        ''' outcome. A cancellation noticed when the queued delegate runs makes the await throw a
        ''' TaskCanceledException.
        ''' </summary>
        <DebuggerStepThrough>
        Public Async Function InkoveAsyncEx(disp As Dispatcher, func As Func(Of Task), dispPrio As DispatcherPriority, cancellationToken As System.Threading.CancellationToken) As Task
            If dispPrio = DispatcherPriority.Invalid Then Throw New ArgumentException("dispPrio")
            Dim tcs As New TaskCompletionSource(Of Object)()
            disp.InvokeAsync(
                Function()
                    If cancellationToken.IsCancellationRequested Then
                        tcs.SetCanceled()
                        Return tcs.Task
                    Else
                        tcs.SetResult(Nothing)
                        Return func()
                    End If
                End Function, dispPrio)
            Await tcs.Task
        End Function

        <DebuggerStepThrough>
        Public Async Function InkoveAsyncEx(Of T)(disp As Dispatcher, func As Func(Of Task(Of T)), dispPrio As DispatcherPriority, cancellationToken As System.Threading.CancellationToken) As Task(Of T)
            ' Cancellation is checked only when the queued delegate runs. The awaited task is set
            ' once func's task finishes, so func's own result is what is returned.
            If dispPrio = DispatcherPriority.Invalid Then Throw New ArgumentException("dispPrio")
            Dim tcs As New TaskCompletionSource(Of T)()
            disp.InvokeAsync(
                Function()
                    If cancellationToken.IsCancellationRequested Then
                        tcs.SetCanceled()
                        Return tcs.Task
                    Else
                        Return CompleteFromFunc(func, tcs)
                    End If
                End Function, dispPrio)
            Return Await tcs.Task
        End Function

        ''' <summary>
        ''' Runs func and copies its outcome into tcs. On failure the exception goes to tcs and the
        ''' default of T is returned, so the dispatcher operation itself completes without the
        ''' exception.
        ''' </summary>
        Private Async Function CompleteFromFunc(Of T)(func As Func(Of Task(Of T)), tcs As TaskCompletionSource(Of T)) As Task(Of T)
            Try
                Dim result As T = Await func()
                tcs.SetResult(result)
                Return result
            Catch ex As Exception
                tcs.SetException(ex)
                Return Nothing
            End Try
        End Function

#End Region

#Region "Checks"

        ''' <summary>
        ''' True only for Tab pressed with no modifier at all.
        ''' </summary>
        Public Function IsTabPressed(args As KeyEventArgs) As Boolean
            If (args.Key = Key.Tab) AndAlso ModifierKeysHelper.NoModifiers(ModifierKeysHelper.GetKeyboardModifiers(args)) Then Return True
            Return False
        End Function

        ''' <summary>
        ''' Shift must be held, and Ctrl, Alt and Windows must not be.
        ''' </summary>
        Public Function IsShiftTabPressed(args As KeyEventArgs) As Boolean
            Dim modifier As ModifierKeys = ModifierKeysHelper.GetKeyboardModifiers(args)
            If (args.Key <> Key.Tab) OrElse Not ModifierKeysHelper.IsShiftPressed(modifier) OrElse ModifierKeysHelper.IsCtrlPressed(modifier) OrElse ModifierKeysHelper.IsAltPressed(modifier) OrElse ModifierKeysHelper.IsWinPressed(modifier) Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' True only for Tab with Ctrl as the single modifier.
        ''' </summary>
        Public Function IsCtrlTabPressed(args As KeyEventArgs) As Boolean
            If (args.Key = Key.Tab) AndAlso ModifierKeysHelper.IsOnlyCtrlPressed(ModifierKeysHelper.GetKeyboardModifiers(args)) Then Return True
            Return False
        End Function

        ''' <summary>
        ''' Ctrl and Shift must both be held, and Alt and Windows must not be.
        ''' </summary>
        Public Function IsShiftCtrlTabPressed(args As KeyEventArgs) As Boolean
            Dim modifier As ModifierKeys = ModifierKeysHelper.GetKeyboardModifiers(args)
            If (args.Key <> Key.Tab) OrElse Not ModifierKeysHelper.IsCtrlPressed(modifier) OrElse Not ModifierKeysHelper.IsShiftPressed(modifier) OrElse ModifierKeysHelper.IsAltPressed(modifier) OrElse ModifierKeysHelper.IsWinPressed(modifier) Then
                Return False
            End If
            Return True
        End Function

#End Region

    End Module

End Namespace
