Imports System.Windows
Imports System.Windows.Controls
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Grid

Namespace [Shared].Controls
    ''' <summary>
    ''' Attached helpers for TextEdit editors: tab stops and text-change subscription.
    ''' </summary>
    Friend Class TextEditHelper
        ''' <summary> Dependency property for setting IsTabStop of isinternal textboxes to false</summary>
        Public Shared ReadOnly IsTabStopProperty As DependencyProperty = _
            DependencyProperty.RegisterAttached("IsTabStop", _
                                                GetType(Boolean), _
                                                GetType(TextEditHelper), _
                                                New FrameworkPropertyMetadata(True, AddressOf OnIsTabStopChanged))

        ''' <summary> Getter for IsTabStop</summary>
        ''' <param name="obj">The object.</param>
        ''' <returns>IsTabStop</returns>
        Public Shared Function GetIsTabStop(obj As DependencyObject) As Boolean
            Return CBool(obj.GetValue(IsTabStopProperty))
        End Function

        ''' <summary> Setter for IsTabStop</summary>
        ''' <param name="obj">The object.</param>
        ''' <param name="value">The value.</param>
        Public Shared Sub SetIsTabStop(obj As DependencyObject, value As Boolean)
            obj.SetValue(IsTabStopProperty, value)
        End Sub

        ''' <summary>ValueChangedHandle</summary>
        ''' <param name="d">  The d. </param>
        ''' <param name="e">     Routed event information. </param>
        Private Shared Sub OnIsTabStopChanged(d As DependencyObject, e As DependencyPropertyChangedEventArgs)
            Dim ctrl = TryCast(d, Control)
            ' Objects that are not a Control are ignored.
            If ctrl Is Nothing Then Return

            ' Only an explicit False writes the control's own IsTabStop. True clears that local
            ' value instead of setting it, so a style or the default applies again.
            If Equals(e.NewValue, False) Then
                ctrl.SetValue(Control.IsTabStopProperty, False)
            Else
                ctrl.ClearValue(Control.IsTabStopProperty)
            End If
        End Sub

        ''' <summary> Registers the text changed.</summary>
        ''' <param name="editor">          The editor. </param>
        ''' <param name="newValue">        The new value. </param>
        ''' <param name="callBack">        The call back. </param>
        ''' <param name="isFirstKeyStroke">[in,out] if set to <c>true</c> [is first key stroke]. </param>
        Public Shared Sub RegisterTextChanged(editor As TextEdit, _
                                              newValue As Object, _
                                              callBack As TextChangedEventHandler, _
                                              ByRef isFirstKeyStroke As Boolean)
            ' A value that is not Boolean, including Nothing, leaves the subscription unchanged.
            If newValue IsNot Nothing AndAlso TypeOf newValue Is Boolean Then
                Dim useCallBack = CBool(newValue)

                ' When EditCore is not a TextBox, nothing is registered and isFirstKeyStroke keeps
                ' its value.
                Dim editBox = TryCast(editor.EditCore, TextBox)
                If editBox IsNot Nothing Then
                    If useCallBack Then
                        ' Written back to the caller's variable through ByRef. It is set only when
                        ' subscribing.
                        isFirstKeyStroke = True
                        ' Adding the same delegate twice subscribes it twice, and each
                        ' RemoveHandler removes only one of them.
                        AddHandler editBox.TextChanged, callBack
                    Else
                        RemoveHandler editBox.TextChanged, callBack
                    End If
                End If
            End If
        End Sub
    End Class
End Namespace
