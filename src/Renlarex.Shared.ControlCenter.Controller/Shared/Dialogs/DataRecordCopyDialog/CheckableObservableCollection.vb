' Holds the wrappers for a checkable list and exposes the checked ones through a filtered view.
' Each wrapper keeps a reference back to this collection and calls Refresh when the user toggles
' it. Refresh re-applies the filter, may check a dependent entry, and then has every wrapper
' re-evaluate IsItemEnabled.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Windows.Data

Namespace [Shared].Dialogs.DataRecordCopyDialog

    Public Class CheckableObservableCollection(Of T)
        Inherits ObservableCollection(Of CheckWrapper(Of T))

        ''' <summary>
        ''' The view's filter is set in the constructor. It is not re-run when an item's IsChecked
        ''' changes, so Refresh must be called to keep the view current.
        ''' </summary>
        Private _selected As New ListCollectionView(Me)

        Private _IsArtikelRecordCopy As Boolean

        Public Sub New()
            _selected.Filter = Function(checkObject) CType(checkObject, CheckWrapper(Of T)).IsChecked
        End Sub

        Public Overloads Sub Add(ByVal item As T)
            ' Lets callers add plain T values; the new wrapper gets this collection as its parent.
            Me.Add(New CheckWrapper(Of T)(Me) With {.Value = item})
        End Sub

        Public ReadOnly Property SelectedItems As ICollectionView
            Get
                Return _selected
            End Get
        End Property

        Public Sub Refresh()
            _selected.Refresh()
            ' In this mode, a checked entry whose key text contains "Preisdaten" or "Rabattdaten"
            ' forces the entry containing "Lieferantendaten" to be checked. If several entries
            ' contain it, the last one is used.
            If IsArtikelRecordCopy Then

                Dim hasCheckedItem As Boolean = False
                Dim lieferantendatenCheckitem As CheckWrapper(Of T) = Nothing
                For Each vItem In Items
                    Dim item = CType(CObj(vItem.Value), KeyValuePair(Of Integer, KeyValuePair(Of String, String)))
                    Dim kvpField = item.Value
                    If kvpField.Key.Contains("Preisdaten") OrElse kvpField.Key.Contains("Rabattdaten") Then
                        If vItem.IsChecked Then
                            hasCheckedItem = True
                        End If
                    End If

                    If kvpField.Key.Contains("Lieferantendaten") Then
                        lieferantendatenCheckitem = vItem
                    End If
                Next

                If hasCheckedItem AndAlso lieferantendatenCheckitem IsNot Nothing Then
                    ' IsCheckedByCode keeps this write from calling Refresh again; the view is
                    ' refreshed afterwards so it includes the newly checked entry.
                    lieferantendatenCheckitem.IsCheckedByCode = True
                    lieferantendatenCheckitem.IsChecked = True
                    lieferantendatenCheckitem.IsCheckedByCode = False
                    _selected.Refresh()
                End If
            End If

            ' Raised for every item because any check change can alter which dependent items are
            ' enabled.
            For Each vItem In Items
                vItem.RaisePropertyChanged("IsItemEnabled")
            Next
        End Sub

        Public Property IsArtikelRecordCopy() As Boolean
            Get
                Return _IsArtikelRecordCopy
            End Get
            Set(ByVal value As Boolean)
                _IsArtikelRecordCopy = value
            End Set
        End Property
    End Class

End Namespace
