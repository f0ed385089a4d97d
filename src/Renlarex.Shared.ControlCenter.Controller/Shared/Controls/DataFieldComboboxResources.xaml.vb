' Code-behind for a resource dictionary that passes DevExpress combobox editor events on to the
' DataFieldCombobox containing the sending editor. Each handler finds that owner through
' TryGetParent and does nothing if none is found. One flag, set when a popup opens, is shared by
' every editor this dictionary serves and holds back the next edit-value-changed notification.
Imports System.Windows
Imports DevExpress.Xpf.Editors
Imports Renlarex.[Shared].ControlCenter.Controller.Tools

Namespace [Shared].Controls
    Partial Class DataFieldComboboxResources : Inherits ResourceDictionary

#Region "FIELDS"

        ''' <summary>
        ''' Set by OnPopupOpening and cleared by the next ComboboxEdit_EditValueChanged. One
        ''' instance serves all editors that use this dictionary.
        ''' </summary>
        Private _wasPopupOpen As Boolean = False

#End Region 'FIELDS

#Region "CONSTRUCTORS"

        Public Sub New()
            Me.InitializeComponent()
        End Sub

#End Region 'CONSTRUCTORS

#Region "METHODS"

        Private Sub OnPopupOpening(sender As Object, e As OpenPopupEventArgs)
            Dim parent As DataFieldCombobox = TryGetParent(sender)
            If parent IsNot Nothing Then
                parent.OnPopupOpening(sender, e)
            End If
            _wasPopupOpen = True
        End Sub

        Private Sub ComboboxEdit_CustomDisplayText(sender As Object, e As CustomDisplayTextEventArgs)
            Dim parent As DataFieldCombobox = TryGetParent(sender)
            If parent IsNot Nothing Then
                parent.ComboboxEdit_CustomDisplayText(sender, e)
            End If
        End Sub

        Private Sub OnProcessNewValue(sender As System.Windows.DependencyObject, e As ProcessNewValueEventArgs)
            Dim parent As DataFieldCombobox = TryGetParent(sender)
            If parent IsNot Nothing Then
                parent.OnProcessNewValue(sender, e)
            End If
        End Sub

        Private Sub ComboboxEdit_EditValueChanged(sender As Object, e As EditValueChangedEventArgs)
            ' The first value change after a popup opens is not passed on. For example, open the
            ' popup and pick an item: the flag is True, so OnEditValueChanged is skipped and the
            ' flag resets, and a later typed change is then passed on.
            If Me._wasPopupOpen = False Then
                Dim parent As DataFieldCombobox = TryGetParent(sender)
                If parent IsNot Nothing Then
                    parent.OnEditValueChanged(sender, e)
                End If
            End If
            Me._wasPopupOpen = False
        End Sub

        Private Sub ComboboxEdit_EditValueChanging(sender As Object, e As EditValueChangingEventArgs)
            Dim parent As DataFieldCombobox = TryGetParent(sender)
            If parent IsNot Nothing Then
                parent.OnEditValueChanging(sender, e)
            End If
        End Sub

        ''' <summary>
        ''' Returns Nothing when the sender is not a DependencyObject, so the callers skip passing
        ''' the event on.
        ''' </summary>
        Private Function TryGetParent(sender As Object) As DataFieldCombobox
            Dim combobox As DependencyObject = TryCast(sender, DependencyObject)
            If combobox Is Nothing Then
                Return Nothing
            End If
            Return UIHelper.TryFindParent(Of DataFieldCombobox)(combobox)
        End Function

#End Region 'METHODS

    End Class
End Namespace
