' Edit strategy for DataClassEdit that commits an auto-selected lookup entry.
' UpdateValueFromAutoSelect first pushes the entry's extended key and two matchcodes into the
' editor. It then sets the entry as the edit value between the popup accept hooks and refreshes
' and selects the text. When the editor sits in a grid cell, it hides the cell editor and writes
' the typed text into the matching DataFieldViewModel. Finally it empties a DataClassLookup items
' source. It also overrides ItemsProviderDataChanged so refreshed lookup data does not move the
' highlighted entry.
Imports System.Windows
Imports System.Windows.Controls
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Editors.EditStrategy
Imports DevExpress.Xpf.Editors.Validation.Native
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.Grid.Native
Imports Renlarex.[Shared].ControlCenter.Controller.PartControls
Imports Renlarex.[Shared].ControlCenter.Controller.PartControls.List.View
Imports Renlarex.[Shared].ControlCenter.Controller.PartControls.Presentation
Imports Renlarex.[Shared].RealTimeData.Common.Enumerations

Namespace [Shared].Controls
    Class DataClassEditStrategy
        Inherits ComboBoxEditStrategy

        Public Sub New(ByVal editor As DataClassEdit)
            MyBase.New(editor)
        End Sub

        ''' <summary>
        ''' Does nothing for a Nothing item; a non-DataClassLookupEntry item skips the three helpers
        ''' but is still committed.
        ''' </summary>
        Friend Sub UpdateValueFromAutoSelect(ByVal item As Object)
            If item Is Nothing Then
                Exit Sub
            End If

            ' Fill the cell with the values from the dataclass lookup entry
            ' and the fields dataclass matchcode
            Dim ec As DataClassEdit = CType(Editor, DataClassEdit)
            ' The helpers set these flags ByRef; only value2Changed is read afterwards.
            Dim matchcodeChanged, extMatchcodeChanged, value2Changed As Boolean
            SetDataClassExtendedKeyValue(item, value2Changed)
            SetDataClassMatchcode(item, matchcodeChanged)
            SetDataClassExtendedMatchcode(item, extMatchcodeChanged)

            ' The before/after accept calls bracket SetEditValue so the base editor treats the
            ' change as a popup selection.
            EditBox.BeforeAcceptPopupValue()

            ValueContainer.SetEditValue(item, UpdateEditorSource.ValueChanging)

            EditBox.AfterAcceptPopupValue()
            UpdateDisplayText()
            SelectAll()

            ' Save the current display text, in case we edit a list cell.
            Dim davm As DataFieldViewModel = Nothing
            ' DataContext is EditGridCellData only when the editor is hosted in a grid cell;
            ' otherwise davm stays Nothing and the grid steps are skipped.
            Dim cellData As EditGridCellData = TryCast(CType(Editor, Control).DataContext, EditGridCellData)
            If cellData IsNot Nothing Then
                ' A PartViewModelBase row resolves its field by column name; without one, the
                ' column's ListColumnViewModel supplies the field.
                Dim r As PartViewModelBase = TryCast(cellData.RowData.Row, PartViewModelBase)
                If r IsNot Nothing Then
                    davm = r.DataFields(cellData.Column.Name)
                ElseIf cellData.Column IsNot Nothing AndAlso cellData.Column.DataContext IsNot Nothing Then
                    Dim lcvm As ListColumnViewModel = TryCast(cellData.Column.DataContext, ListColumnViewModel)
                    If lcvm IsNot Nothing Then
                        davm = lcvm.DataField
                    End If
                End If
            End If

            ' Example: an entry with the same text but a different extended key leaves oldValue
            ' equal to the new value with value2Changed True, so ValueUnattendedFinish runs even
            ' though Value did not change.
            If davm IsNot Nothing Then
                Dim oldValue As String = davm.Value
                ' The text is read from the active TextBox before HideEditor so it can still be
                ' written to the field after the editor closes; any other editor type throws.
                Dim ge As FrameworkElement = cellData.View.ActiveEditor.EditCore
                Dim ge_tb As TextBox = TryCast(ge, TextBox)
                If ge_tb IsNot Nothing Then
                    Dim tbt_saved As String = ge_tb.Text
                    cellData.View.HideEditor()
                    davm.Value = tbt_saved
                Else
                    ' Should not occur!
                    Throw New Exception("Unerwarteter Typ in ActiveEditor.EditCore: " & ge.GetType.Name)
                End If

                ' edit screenstate may be changed because of matchcode change
                If oldValue = davm.Value And value2Changed Then davm.ValueUnattendedFinish()
            End If

            ' Only a DataClassLookup source is cleared; other item sources keep their entries.
            Dim src As DataClassLookup = TryCast(ec.ItemsSource, DataClassLookup)
            If src IsNot Nothing Then
                src.Clear()
            End If
        End Sub
        Private Sub SetDataClassExtendedKeyValue(ByVal item As Object, ByRef value2Changed As Boolean)
            Dim ec As DataClassEdit = CType(Editor, DataClassEdit)
            Dim dc As DataClassLookupEntry = TryCast(item, DataClassLookupEntry)
            If dc IsNot Nothing Then
                ec.SetDataClassExtendedKeyValue(dc.ExtendedKey, value2Changed)
            End If
        End Sub
        Private Sub SetDataClassMatchcode(ByVal item As Object, ByRef matchcodeChanged As Boolean)
            Dim ec As DataClassEdit = CType(Editor, DataClassEdit)
            Dim dc As DataClassLookupEntry = TryCast(item, DataClassLookupEntry)
            If dc IsNot Nothing Then
                ' Needs at least two descriptions; fewer raise an index error.
                Dim newMatchcode As String = dc.Descriptions(1)

                ec.SetDataClassMatchcode(newMatchcode, matchcodeChanged)
            End If
        End Sub
        Private Sub SetDataClassExtendedMatchcode(ByVal item As Object, ByRef matchcodeChanged As Boolean)
            Dim ec As DataClassEdit = CType(Editor, DataClassEdit)
            Dim dc As DataClassLookupEntry = TryCast(item, DataClassLookupEntry)
            If dc IsNot Nothing Then
                ' With three descriptions, the matchcode comes from index 1 and this one from
                ' index 2; with exactly two, both come from index 1.
                Dim newMatchcode As String = dc.Descriptions(dc.Descriptions.Count - 1)

                ec.SetDataClassExtendedMatchcode(newMatchcode, matchcodeChanged)
            End If
        End Sub

        ''' <summary>
        ''' Pass-through to the combo box behavior.
        ''' </summary>
        Public Overrides Function ProcessNewValueCore(ByVal editText As String) As Boolean
            Return MyBase.ProcessNewValueCore(editText)
        End Function

        ''' <summary>
        ''' Pass-through to the combo box behavior.
        ''' </summary>
        Public Overloads Overrides Function ProvideEditValue(ByVal value As Object, ByRef provideValue As Object, ByVal updateSource As UpdateEditorSource) As Boolean
            Return MyBase.ProvideEditValue(value, provideValue, updateSource)
        End Function

        Protected Overrides Sub ItemsProviderDataChanged(e As DevExpress.Xpf.Editors.Helpers.ItemsProviderDataChangedEventArgs)
            ' The base implementation sets the selected/highlighted element from the drop down list to the first entry.
            ' This is not always what we need, so nothing is done here.
        End Sub
    End Class
End Namespace
