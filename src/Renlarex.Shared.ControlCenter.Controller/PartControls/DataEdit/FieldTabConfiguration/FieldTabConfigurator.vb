' Shows a lightbox dialog where the user chooses, field by field, whether each field takes a tab
' stop, and writes that choice into the part metadata and into the live field view models and grid
' columns. The constructor stores the part metadata and the data-edit view model, then calls the
' base Initialize; InitializeModel builds the dialog's view model from those same two objects. OK
' calls SelectionFromUI on the view model, saves and closes; Cancel sets a flag and closes without
' saving. CanUnload uses IsDirty to compare the dialog rows with the metadata and the live
' controls, then asks whether to save or discard. Each row is a FieldTabConfiguratorFieldItem,
' named either by a plain field name or by a dotted subpart path.
Imports System.Windows
Imports System.Windows.Input
Imports Renlarex.Core.Extensions
Imports Renlarex.Core.Logging
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit.View
Imports Renlarex.Shared.RealTimeData.Common

Namespace PartControls.DataEdit.FieldTabConfiguration
Friend Class FieldTabConfigurator
    Inherits ConfiguratorBase


    ''' <summary>
    ''' Metadata of the part being configured. Save writes each row's IsTabStop into its Fields, and
    ''' IsDirty reads them back to compare.
    ''' </summary>
    Private _metadata As DataEditPart
    Private _viewModel As FieldTabConfiguratorViewModel
    Private _view As FieldTabConfiguratorView
    Private _dataEditPartViewModel As DataEditPartViewModel

    ' Bei Druck auf Abbrechen, muss die Gridcolumnsauswahlen ( also die Ausgangszustand ) wiederhergestellt werden. 
    Private _cancelCommandExecuted As Boolean


    ''' <summary>
    ''' Both fields are assigned before Initialize, because InitializeModel passes them on to the
    ''' view model.
    ''' </summary>
    Sub New(part As IPartControl, dataEditViewModel As DataEditPartViewModel)
        MyBase.New(part, part.Host)

        _metadata = part.Metadata
        _dataEditPartViewModel = dataEditViewModel

        Initialize()
    End Sub

    Protected Overrides Sub InitializeModel()
        ' Without metadata no view model is built, so _viewModel stays Nothing.
        ' InitializeCommandBindings then adds no bindings, and Save and IsDirty log an error and
        ' return early.
        If _metadata Is Nothing Then
            TraceLog.Logger.Error("Ungültige Metadaten.")
            Return
        End If

        _viewModel = New FieldTabConfiguratorViewModel
        _viewModel.Initialize(_metadata, _dataEditPartViewModel)
    End Sub

    Protected Overrides Sub InitializeView()
        Dim header = My.Resources.FieldTabConfiguratorTitle
        _view = New FieldTabConfiguratorView()
        _view.DataContext = _viewModel
        AddHandler _view.KeyDown, AddressOf _view_KeyDown
        CreateLightBox(header, _view)
    End Sub

    Protected Overrides Sub InitializeCommandBindings()
        ' Needs both the view and the view model; if either is Nothing, the dialog gets no OK or
        ' Cancel bindings.
        If _view Is Nothing Or _viewModel Is Nothing Then Return
        _view.CommandBindings.Add(New CommandBinding(DialogCommands.OkCommand, AddressOf OkCommand_Executed, AddressOf OkCommand_CanExecute))
        _view.CommandBindings.Add(New CommandBinding(DialogCommands.CancelCommand, AddressOf CancelCommand_Executed, AddressOf CancelCommand_CanExecute))
    End Sub

    ''' <summary>
    ''' SelectionFromUI runs before HandleCloseOnTrue, so Save works from the state currently shown
    ''' in the grid.
    ''' </summary>
    Private Sub OkCommand_Executed(sender As Object, e As ExecutedRoutedEventArgs)
        _viewModel.SelectionFromUI()
        HandleCloseOnTrue()
    End Sub

    Private Sub OkCommand_CanExecute(sender As Object, e As CanExecuteRoutedEventArgs)
        e.CanExecute = True
    End Sub

    Private Sub CancelCommand_Executed(sender As Object, e As ExecutedRoutedEventArgs)
        ' CanUnload reads this flag to ask the discard question instead of the save question.
        _cancelCommandExecuted = True
        HandleCloseOnFalse()
    End Sub

    Private Sub CancelCommand_CanExecute(sender As Object, e As CanExecuteRoutedEventArgs)
        e.CanExecute = True
    End Sub

    Private Sub _view_KeyDown(sender As Object, e As KeyEventArgs)
        If e.Key = Key.F1 Then
            e.Handled = True
            _part.Host.ShowHelp("ListColumnsConfig")
        End If
    End Sub

    ''' <summary>
    ''' Save runs before the lightbox closes, and _okHandled is set only after both steps have
    ''' returned.
    ''' </summary>
    Protected Overrides Sub HandleCloseOnTrue()
        Save()
        CloseLightBox()
        _okHandled = True
    End Sub

    ''' <summary>
    ''' Each row goes to one of three targets. A row with a subpart goes to the nested template
    ''' field and the subpart grid column. A row without a subpart goes to the top-level metadata
    ''' field and its view model. If that view model is not found there, the row goes to a
    ''' multi-edit detail control.
    ''' </summary>
    Private Sub Save()
        If _viewModel Is Nothing Then
            TraceLog.Logger.Error("Das Model ist null/Nothing.")
            CloseLightBox()
            Return
        End If

        ' Feldausgangszustand wiederherstellen
        _dataEditPartViewModel.EnsureAllFieldControlsAreCreated()

        Try

            ' Datenfelder updaten
            For Each item In _viewModel.FieldControls
                ' Only the first template of the subpart metadata is updated. GetItemEx is used
                ' here with no Nothing check, unlike the TryGetItem path below.
                If item.IsMultiDataEditField Then
                    ' DataEdit
                    Dim mdeField = _metadata.Fields.GetItemEx(item.SubPartFieldName).SubPart.Templates(0).Fields.GetItemEx(item.MDEFieldName)
                    mdeField.IsTabStop = item.IsTabStop

                    ' Datafieldviewmodel holen.
                    For Each subPart As DataEditField In _dataEditPartViewModel.SubParts
                        ' The first subpart control whose metadata name equals SubPartFieldName
                        ' gets the column change; any later match is skipped.
                        If subPart.Metadata.Name = item.SubPartFieldName Then
                            Dim dl As DataFieldMultiEdit.DataFieldMultiEdit = subPart.DataFieldControl
                            dl.dataGrid1.Columns(item.MDEFieldName).TabStop = item.IsTabStop
                            Exit For
                        End If
                    Next
                Else
                    ' The view model and the metadata field are checked separately, so either one
                    ' can be updated without the other.
                    If String.IsNullOrEmpty(item.SubPartFieldName) Then
                        ' Normales DataEdit
                        Dim editField = _metadata.Fields.TryGetItem(item.FieldName)
                        If editField IsNot Nothing Then
                            editField.IsTabStop = item.IsTabStop
                        End If

                        If _dataEditPartViewModel.DataFields.ContainsKey(item.FieldName) Then
                            Dim f As DataFieldViewModel = _dataEditPartViewModel.DataFields(item.FieldName)
                            f.IsTabStop = item.IsTabStop

                            If TypeOf f Is DataClassSegmentViewModel Then
                                Dim dts As DataClassSegmentViewModel = f
                                Dim dcvm As DataClassViewModel = Nothing
                                ' RaiseGetParent fills dcvm by reference. If no parent is
                                ' supplied, dcvm stays Nothing and only the segment is changed.
                                dts.RaiseGetParent(Me, dcvm)
                                If dcvm IsNot Nothing Then dcvm.IsTabStop = item.IsTabStop
                            End If

                        Else
                            ' Als MultiDataEdit könnte dieses Feld aber auch noch vorhanden sein.
                            Dim fieldfound As Boolean = False

                            ' The multi-edit fields are searched in order for a detail control
                            ' keyed by the row's FieldName, and the first match wins. A field
                            ' found nowhere is logged and skipped, and the loop goes on.
                            For Each f In _dataEditPartViewModel.MultiDataEditFields
                                Dim mx As DataFieldMultiEdit.DataFieldMultiEditViewModel
                                mx = TryCast(f.Value, DataFieldMultiEdit.DataFieldMultiEditViewModel)
                                If mx.DetailDataFieldControls.ContainsKey(item.FieldName) Then
                                    fieldfound = True
                                    Dim dfvm As DataFieldViewModel
                                    dfvm = mx.DetailDataFieldControls(item.FieldName).GetViewModel()
                                    dfvm.IsTabStop = item.IsTabStop

                                    Dim dts As DataClassSegmentViewModel = TryCast(dfvm, DataClassSegmentViewModel)
                                    If dts IsNot Nothing Then
                                        Dim dcvm As DataClassViewModel = Nothing
                                        dts.RaiseGetParent(Me, dcvm)
                                        If dcvm IsNot Nothing Then dcvm.IsTabStop = item.IsTabStop
                                    End If

                                    Exit For
                                End If
                            Next
                            If Not fieldfound Then _
                                TraceLog.Logger.Error("Feld nicht gefunden: " & item.FieldName)
                        End If
                    End If
                End If
            Next

        Catch ex As Exception
            ' The exception is rethrown, so HasChanges stays unset. Rows written before the
            ' failure keep their new values.
            TraceLog.Logger.LogError(ex)
            Throw

        End Try

        ' The part metadata is flagged as changed after every row has been written.
        _part.Metadata.HasChanges = True
    End Sub

    Friend Overrides Function HasValidationErrors() As Boolean
        ' Kein Handler für OK-Button/Command 
        Return True
    End Function

    ''' <summary>
    ''' Returning False keeps the dialog open. After Cancel, Yes leaves the Try and returns True
    ''' without saving; any other answer resets the flag and stays open. On any other close, No
    ''' stays open and any other answer saves before returning True. If IsDirty finds nothing, the
    ''' method returns True at once.
    ''' </summary>
    Friend Overrides Function CanUnload() As Boolean
        Try
            _viewModel.SelectionFromUI()

            If IsDirty() Then
                Dim result As MessageYesNoCancelEnum
                If _cancelCommandExecuted = True Then
                    'Abbrechen wurde gedrückt
                    result = ModalMessageBoxes.YesNoQuestion(_part.Host, _view, My.Resources.UndoChangesAndClose, "", "", True, True)
                    If result = MessageYesNoCancelEnum.Yes Then Exit Try
                    ' Resetting the flag means the next close request, if it is not another
                    ' Cancel, asks the save question.
                    _cancelCommandExecuted = False
                    Return False
                Else
                    'Subview wird geschlossen
                    result = ModalMessageBoxes.YesNoQuestion(_part.Host, _view, My.Resources.SaveChangesAndClose, "", "", True, True)
                    If result = MessageYesNoCancelEnum.No Then
                        _cancelCommandExecuted = False
                        Return False
                    Else
                        Save()
                    End If
                End If
            End If

        Catch ex As Exception
            TraceLog.Logger.LogError(ex)
            Throw
        End Try
        Return True
    End Function

    Protected Overrides Sub HandleCloseOnFalse()
        CloseLightBox()
    End Sub

    ''' <summary>
    ''' Stops at the first differing row and returns True; returns False when there is no view
    ''' model. The checks mirror the targets that Save writes to.
    ''' </summary>
    Private Function IsDirty() As Boolean
        Dim found As Boolean
        Dim result As Boolean = False
        If _viewModel Is Nothing Then
            TraceLog.Logger.Error("Das Model ist null/Nothing.")
            Return result
        End If

        ' Feld-TabStops vergleichen
        _dataEditPartViewModel.EnsureAllFieldControlsAreCreated()

        For Each item In _viewModel.FieldControls
            If item.IsMultiDataEditField Then

                ' DataEdit
                Dim mdeField = _metadata.Fields.GetItemEx(item.SubPartFieldName).SubPart.Templates(0).Fields.GetItemEx(item.MDEFieldName)
                ' A differing nested metadata field marks the state dirty even when the grid
                ' column matches.
                If mdeField.IsTabStop <> item.IsTabStop Then
                    result = True
                End If

                ' DatafieldViewModel holen.
                For Each subPart As DataEditField In _dataEditPartViewModel.SubParts
                    If subPart.Metadata.Name = item.SubPartFieldName Then
                        Dim dl As DataFieldMultiEdit.DataFieldMultiEdit = subPart.DataFieldControl
                        If dl.dataGrid1.Columns(item.MDEFieldName).TabStop <> item.IsTabStop Then
                            result = True
                            Exit For
                        End If
                    End If
                Next

            Else
                If String.IsNullOrEmpty(item.SubPartFieldName) Then

                    If _dataEditPartViewModel.DataFields.ContainsKey(item.FieldName) Then
                        result = IsDirtyField(_dataEditPartViewModel.DataFields(item.FieldName), item)
                        If result Then Exit For


                    Else
                        ' Als MultiDataEdit-field verüft das Feld zu max. 1 Part. Daher hier auch abbrechen. Wenn vorhanden.
                        found = False
                        ' Mirrors the lookup in Save. A field found in no multi-edit control is
                        ' logged and treated as unchanged.
                        For Each f In _dataEditPartViewModel.MultiDataEditFields
                            Dim mx As DataFieldMultiEdit.DataFieldMultiEditViewModel
                            mx = TryCast(f.Value, DataFieldMultiEdit.DataFieldMultiEditViewModel)
                            If mx.DetailDataFieldControls.ContainsKey(item.FieldName) Then
                                found = True
                                Dim dfvm As DataFieldViewModel
                                dfvm = mx.DetailDataFieldControls(item.FieldName).GetViewModel()
                                result = IsDirtyField(dfvm, item)
                                If result Then Exit For
                            End If
                        Next
                        If Not found Then _
                            TraceLog.Logger.Error("Feld nicht gefunden: " & item.FieldName)

                        If result Then Exit For

                    End If
                End If
            End If

            ' Kein Header/Group/Page

            If result Then Exit For
        Next
        Return result
    End Function

    ''' <summary>
    ''' Three checks, in order: the metadata field under NameOriginal, then the view model's own
    ''' IsTabStop, then the parent data class of a segment. Example: metadata False, view model
    ''' True, row True gives True from the first check alone.
    ''' </summary>
    Private Function IsDirtyField(dataField As DataFieldViewModel, configField As FieldTabConfiguratorFieldItem) As Boolean
        Dim result As Boolean = False

        ' Der DataFieldVM kann auch nach der Metadata Tabstop=False haben, der Part/Field kann aber Tabstop= True haben. Dann wurde bereits vorher etwas geändert.
        Dim editField = _metadata.Fields.TryGetItem(dataField.NameOriginal)
        ' TryGetItem guards the GetItemEx call, so a field missing from the metadata falls through
        ' to the view-model comparison.
        If editField IsNot Nothing AndAlso _
                _metadata.Fields.GetItemEx(dataField.NameOriginal).IsTabStop <> configField.IsTabStop Then
            result = True

        ElseIf dataField.IsTabStop <> configField.IsTabStop Then
            ' Sollte erst mal passen.
            result = True

        Else
            Dim dts As DataClassSegmentViewModel = TryCast(dataField, DataClassSegmentViewModel)
            If dts IsNot Nothing Then
                Dim dcvm As DataClassViewModel = Nothing
                dts.RaiseGetParent(Me, dcvm)
                If dcvm IsNot Nothing AndAlso
                        dcvm.IsTabStop <> configField.IsTabStop Then result = True
            End If
        End If
        Return result
    End Function
End Class

End Namespace
