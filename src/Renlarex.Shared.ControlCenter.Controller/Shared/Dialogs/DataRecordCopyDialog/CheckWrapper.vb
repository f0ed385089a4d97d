' Wraps one value with a checked flag for a checkable list and works out whether the item may be
' used, based on which other items in the owning collection are checked. When the user changes
' IsChecked, the parent's Refresh runs. Refresh re-filters the parent's SelectedItems view and
' raises IsItemEnabled on every wrapper. IsItemEnabled then reads that shared view and may clear
' IsChecked. The _isCheckedByCode flag lets code write IsChecked without starting another Refresh,
' so this round trip cannot recurse.
Imports Renlarex.Shared.Presentation.Infrastructure

Namespace [Shared].Dialogs.DataRecordCopyDialog
	Public Class CheckWrapper(Of T)
		Inherits ViewModelBase

		Private ReadOnly    _parent As CheckableObservableCollection(Of T)
        Private             _value As T
        Private             _isChecked As Boolean
		''' <summary>
		''' While True, the IsChecked setter skips CheckChanged; IsItemEnabled and the parent's
		''' Refresh set it around their own writes.
		''' </summary>
		Private             _isCheckedByCode As Boolean = False

		Public Sub New(ByVal parent As CheckableObservableCollection(Of T))
            _parent = parent
        End Sub

		Public Property Value() As T
			Get
				Return _value
			End Get
            Set(ByVal value As T)
                _value = value
                Me.OnPropertyChanged("Value")
            End Set
        End Property

		Public Property IsChecked() As Boolean
			Get
				Return _isChecked
			End Get
            Set(value As Boolean)
                _isChecked = value
                If Not _isCheckedByCode Then
                    CheckChanged()
                End If
                Me.OnPropertyChanged("IsChecked")
            End Set
        End Property

		Public Property IsCheckedByCode() As Boolean
			Get
				Return _isCheckedByCode
			End Get
            Set(value As Boolean)
                _isCheckedByCode = value
            End Set
        End Property

		Public ReadOnly Property IsItemEnabled() As Boolean
			Get
				' Works only when T is KeyValuePair(Of Integer, KeyValuePair(Of String, String)).
				' The inner Value is a ";"-separated list of keys of other items this one depends
				' on; an empty list means the item is always enabled.
				Dim checkWrapper As Object = Value
				Dim item = CType(checkWrapper, KeyValuePair(Of Integer, KeyValuePair(Of [String], [String])))
				' Set before any IsChecked = False below, so unchecking here does not call back
				' into the parent's Refresh; every return path resets it.
				_isCheckedByCode = True
				Dim dependentFields = item.Value.Value
				Dim dependentItemFound = False

				Dim disableCurrentItem = False
				If dependentFields <> [String].Empty Then
					' The item stays enabled if at least one listed key belongs to a checked item.
					' For "3;5" it stays enabled while item 3 or item 5 is checked, and is
					' disabled and unchecked if neither is.
					For Each dependentField In Split(dependentFields, ";")

						' SelectedItems holds only checked wrappers; if it is missing or empty,
						' MoveCurrentToFirst fails and the item is disabled at once. Walking the
						' view moves its current position, which all wrappers share.
						If _parent.SelectedItems IsNot Nothing AndAlso _parent.SelectedItems.MoveCurrentToFirst() Then
							Do While Not _parent.SelectedItems.CurrentItem Is Nothing

								Dim checkWrapperCurrentElement = CType(_parent.SelectedItems.CurrentItem, CheckWrapper(Of KeyValuePair(Of Integer, KeyValuePair(Of [String], [String]))))

                                ' Skips the item itself, so it cannot satisfy its own dependency.
                                If Not checkWrapperCurrentElement.Value.Key = item.Key Then
                                    If checkWrapperCurrentElement.Value.Key.ToString() = dependentField Then
                                        dependentItemFound = True
                                        If Not checkWrapperCurrentElement.IsChecked Then
                                            disableCurrentItem = True
                                        End If
                                    End If
                                End If
								_parent.SelectedItems.MoveCurrentToNext()
							Loop

						Else
							IsChecked = False
							_isCheckedByCode = False
							Return False
						End If
					Next

					If dependentItemFound = False Then
						IsChecked = False
						_isCheckedByCode = False
						Return False
					Else
						If disableCurrentItem Then
							IsChecked = False
							_isCheckedByCode = False
							Return False
						End If
					End If
				End If

                _isCheckedByCode = False
				Return True
			End Get
        End Property

        Private Sub CheckChanged()
            _parent.Refresh()
        End Sub

		Public Sub RaisePropertyChanged(ByVal prop As String)
			Me.OnPropertyChanged(prop)
		End Sub
    End Class
End Namespace
