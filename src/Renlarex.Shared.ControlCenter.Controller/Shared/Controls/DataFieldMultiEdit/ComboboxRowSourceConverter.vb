' Supplies the item list for a grid combobox cell from two bound values: the column's
' ColumnViewModel and the row's RowViewModel. When the column metadata names neither a reference
' filter nor a service assembly, it returns the column's shared ComboboxEntries. Before that, if
' the reference is extensible and the row's current value is missing from the list, it adds that
' value. Otherwise the row's own combobox field view model builds entries from the column, and
' those are returned instead.
Imports System.Windows.Data
Imports Renlarex.Shared.RealTimeData.Common

Namespace [Shared].Controls.DataFieldMultiEdit

    Friend Class ComboboxRowSourceConverter
        Implements IMultiValueConverter

        Public Function Convert(ByVal values() As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IMultiValueConverter.Convert
            ' values(0) must be the column and values(1) the row. If the first is not a
            ' ColumnViewModel, the result is Nothing.
            Dim datafieldDef As ColumnViewModel = TryCast(values(0), ColumnViewModel)

            If datafieldDef IsNot Nothing Then
                Dim viewModel As RowViewModel = TryCast(values(1), RowViewModel)

                If viewModel IsNot Nothing Then
                    Dim dataFields As DialogDataFields = viewModel.DataFields
                    If dataFields IsNot Nothing Then
                        With dataFields
                            ' Looks up the row's field view model by the column name; only a
                            ' DataFieldComboboxViewModel takes part below.
                            Dim btn As DataFieldViewModel = dataFields(datafieldDef.Name)
                            If btn IsNot Nothing Then
                                Dim btnCombo As DataFieldComboboxViewModel = TryCast(btn, DataFieldComboboxViewModel)
                                If btnCombo IsNot Nothing Then
                                    ' When both strings are empty, entries come from the column's
                                    ' own list. When either one is set, the row's service-built
                                    ' entries are used.
                                    If String.IsNullOrEmpty(datafieldDef.Metadata.DataReferenceFilter) And String.IsNullOrEmpty(datafieldDef.Metadata.DataReferenceServiceAssemblyName) Then
                                        If datafieldDef.Metadata.DataReference Is Nothing Then
                                            'List index field have no data reference. We dont want to handle extra indexes outside of indexedinfos
                                        Else
                                            If datafieldDef.Metadata.DataReference.IsExtensible Then
                                                ' Matching on the normalized key ignores case, so a
                                                ' row value "ABC" counts as present when an entry
                                                ' with normalized key "abc" exists.
                                                Dim existing = (From e In datafieldDef.ComboboxEntries Where String.Compare(e.IndexedNormalizedKey, btn.Value, StringComparison.InvariantCultureIgnoreCase) = 0).Any()
                                                If existing = False Then
                                                    ' The entry goes into the column's ComboboxEntries,
                                                    ' so it stays in the list returned for every row of
                                                    ' this column. For example, value "X12" adds key,
                                                    ' value and search text "X12" with normalized key
                                                    ' "x12".
                                                    datafieldDef.ComboboxEntries.Add(New DataFieldComboBoxEntry With {.IsExtensibleEntry = True, .IndexedValue = btn.Value, .IndexedValueExt = "", .IndexedSearch = btn.Value, .IndexedKey = btn.Value, .IndexedNormalizedKey = If(.IndexedKey IsNot Nothing, .IndexedKey.ToLowerInvariant(), Nothing)})
                                                End If
                                            End If
                                        End If
                                    Else
                                        'Entries from service
                                        btnCombo.InitEntries(datafieldDef)
                                        ' Returns the row's own entries at once and skips the
                                        ' column list.
                                        Convert = btnCombo.Entries
                                        Exit Function
                                    End If
                                End If
                            End If
                        End With
                    End If
                End If

                ' Reached for a ColumnViewModel whenever the service branch was not taken,
                ' including when the row, its fields or the combobox field view model are missing.
                Convert = datafieldDef.ComboboxEntries

            Else
                Convert = Nothing
            End If

        End Function

        Public Function ConvertBack(ByVal value As Object, ByVal targetTypes() As Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object() Implements System.Windows.Data.IMultiValueConverter.ConvertBack
            ' Converting back is not supported; Nothing is returned.
            ConvertBack = Nothing
        End Function
    End Class
End Namespace
