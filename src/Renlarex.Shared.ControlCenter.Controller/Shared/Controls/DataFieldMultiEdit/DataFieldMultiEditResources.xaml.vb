' Handles events raised by combo box editors inside grid cells for the multi-edit resource
' dictionary. Opening the popup, or a key press in an autocomplete combo that is not
' text-editable, asks the grid's MyTableView to load reference items for the column. Closing the
' popup normally posts the edited value. Typing an unknown value adds it to the row's combo field
' as a new entry and selects it.
Imports System.Windows
Imports System.Windows.Input
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Grid

Namespace [Shared].Controls.DataFieldMultiEdit
    Partial Class DataFieldMultiEditResources

        Public Sub New()

            ' This call is required by the designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call if needed.

        End Sub

        ''' <summary>
        ''' Reference items are loaded as the popup opens, so the list is filled just before it is
        ''' shown.
        ''' </summary>
        Private Sub PART_Editor_PopupOpening(sender As Object, e As OpenPopupEventArgs)
            Dim comboEdit = TryCast(sender, ComboBoxEdit)
            LoadDynamicDataReference(comboEdit)
        End Sub

        Private Sub PART_Editor_PopUpClosed(sender As Object, e As ClosePopupEventArgs)
            ' Only a normal close commits; other close modes, such as a cancel, leave the editor's
            ' value unposted.
            If e.CloseMode = PopupCloseMode.Normal Then
                Dim fe = TryCast(sender, FrameworkElement)
                If fe IsNot Nothing Then
                    Dim data = TryCast(fe.DataContext, EditGridCellData)
                    If data IsNot Nothing Then
                        data.View.PostEditor()
                    End If
                End If
            End If
        End Sub

        Private Sub ComboboxEdit_OnPreviewKeyDown(sender As Object, e As KeyEventArgs)
            Dim comboEdit = TryCast(sender, ComboBoxEdit)
            ' Loading on a key press lets autocomplete filter against the reference items before
            ' the popup is ever opened.
            If comboEdit.AutoComplete Then
                If comboEdit.IsTextEditable = False Then
                    'IsTextEditable must be set to false to ensure an autocomplete/autofilter display!
                    LoadDynamicDataReference(comboEdit)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Asyncronous loading of DataReference items of ComboBox
        ''' </summary>
        Private Sub LoadDynamicDataReference(comboEdit As ComboBoxEdit)
            If comboEdit Is Nothing Then Exit Sub

            Dim editData = TryCast(comboEdit.DataContext, EditGridCellData)
            If editData Is Nothing Then Exit Sub

            Dim cvm = TryCast(CType(editData.Column, DevExpress.Xpf.Grid.ColumnBase).DataContext, ColumnViewModel)
            ' Loading goes ahead only when the editor is not a DataClassEdit and the column's
            ' field metadata names a data reference service assembly; otherwise the combo keeps
            ' its current items.
            Dim goForward = If(TypeOf comboEdit Is DataClassEdit OrElse String.IsNullOrEmpty(DirectCast(cvm.Metadata, Renlarex.Shared.RealTimeData.Common.DataPartField).DataReferenceServiceAssemblyName), False, True)
            If goForward Then
                Dim gridControl = Tools.UIHelper.TryFindParent(Of MyGridControl)(comboEdit)
                If gridControl IsNot Nothing AndAlso gridControl.View IsNot Nothing AndAlso TypeOf gridControl.View Is MyTableView Then
                    CType(gridControl.View, MyTableView).LoadDynamicDataReference(cvm, comboEdit)
                End If
            End If
        End Sub

        Private Sub OnProcessNewValue(sender As Object, e As ProcessNewValueEventArgs)
            If Not String.IsNullOrEmpty(e.DisplayText) Then
                Dim comboEdit = CType(sender, ComboBoxEdit)
                Dim newEntry As New DataFieldComboBoxEntry With {
                    .IsExtensibleEntry = True,
                    .IndexedValue = e.DisplayText,
                    .IndexedValueExt = "",
                    .IndexedSearch = e.DisplayText,
                    .IndexedKey = e.DisplayText,
                    .IndexedNormalizedKey = If(.IndexedKey IsNot Nothing, .IndexedKey.ToLowerInvariant(), Nothing)
                }

                Dim editData = TryCast(comboEdit.DataContext, EditGridCellData)
                If editData IsNot Nothing AndAlso editData.RowData IsNot Nothing Then
                    Dim rowData = TryCast(editData.RowData.Row, RowViewModel)
                    If rowData IsNot Nothing Then
                        ' The row's data field is looked up by the column's Name. If that field is
                        ' not a combo field with an entry list, the entry is not stored on the
                        ' row.
                        Dim item = TryCast(rowData.DataFields(editData.Column.Name), DataFieldComboboxViewModel)
                        If item IsNot Nothing AndAlso item.Entries IsNot Nothing Then
                            item.Entries.Add(newEntry)
                        End If
                    End If
                End If
                ' The new entry is selected even when it could not be added to the row's entries.
                comboEdit.SelectedItem = newEntry
            End If
        End Sub

    End Class

End Namespace
