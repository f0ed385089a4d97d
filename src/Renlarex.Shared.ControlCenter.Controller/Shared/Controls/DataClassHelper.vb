Imports Renlarex.Shared.ControlCenter.Controller.PartControls
Imports Renlarex.Shared.RealTimeData.Common.Utilities
Imports DevExpress.Xpf.Editors

Namespace [Shared].Controls
''' <summary>
''' The server calls of a data class (run, multi-account check, cache removal), its filter values
''' and its function context menu, shared by the data class editors.
''' </summary>
Friend NotInheritable Class DataClassHelper
    Private Sub New()

    End Sub

    ''' <summary>
    ''' Runs the data class on value1/value2. Out: the formatted key (returnValue), its matchcode,
    ''' the second key segment (returnValue2), its matchcode and the error message of the server.
    ''' Field1 gives the value it held before (OldValue); field1 may still be Nothing.
    ''' </summary>
    Public Shared Sub DoDataClassExecute(partControl As IPartControl, dataClass As DataClass, parentViewModel As PartViewModelBase,
                                         field1 As DataClassSegmentViewModel, value1 As String, field2 As DataClassSegmentViewModel, value2 As String, usage As FieldUsage,
                                         ByRef returnValue As String, ByRef matchcode As String, ByRef returnValue2 As String, ByRef matchcode2 As String, ByRef errorMessage As String)
        Dim request As New DataClassExecuteIn() With {
            .Name = dataClass.Name,
            .PartnerId = dataClass.PartnerId,
            .PackageId = dataClass.PackageId,
            .Usage = usage,
            .InputValue1 = value1,
            .InputValue2 = value2,
            .OldValue = If(field1 Is Nothing, Nothing, field1.OldValue),
            .InputMask = dataClass.InputMask,
            .DataClassFilterValues = If(parentViewModel Is Nothing, Nothing, DataClassViewModel.GetDataClassFilterValues(parentViewModel))}
        Dim result = partControl.GetCoreWithException().DataClassExecute(request, partControl.GetSpecificAppContext())
        returnValue = result.ReturnValue
        matchcode = result.Matchcode
        returnValue2 = result.ReturnValue2
        matchcode2 = result.Matchcode2
        errorMessage = result.ErrorMessage
    End Sub

    ''' <summary>
    ''' Asks the server whether the journal in filterValue keeps accounts (IstKontoFuehrend).
    ''' </summary>
    Public Shared Sub DoDataClassFormatMultiKonto(partControl As IPartControl, dataClass As DataClass, filterValue As String, ByRef isKontoFuehrend As Boolean)
        Dim request As New DataClassFormatMultiKontoIn() With {
            .Name = dataClass.Name,
            .PartnerId = dataClass.PartnerId,
            .PackageId = dataClass.PackageId,
            .Journal = filterValue}
        isKontoFuehrend = partControl.GetCoreWithException().DataClassFormatMultiKonto(request, partControl.GetSpecificAppContext()).IstKontoFuehrend
    End Sub

    ''' <summary>
    ''' Removes the entry of value from the server's data class cache (e.g. a key reserved for a new
    ''' record that was not saved).
    ''' </summary>
    Public Shared Sub DoDataClassDeleteFromCache(partControl As IPartControl, dataClass As DataClass, value As String, ByRef errorMessage As String)
        Dim request As New DataClassDeleteFromCacheIn() With {
            .Name = dataClass.Name,
            .PartnerId = dataClass.PartnerId,
            .PackageId = dataClass.PackageId,
            .InputValue = value,
            .KeyForFormattingKey = dataClass.KeyForFormattingKey,
            .KeyForInputTokens = dataClass.KeyForInputTokens}
        errorMessage = partControl.GetCoreWithException().DataClassDeleteFromCache(request, partControl.GetSpecificAppContext()).ErrorMessage
    End Sub

    ''' <summary>
    ''' Resolves the $[FieldValue(Name)] placeholders of filterValues with the field values of the
    ''' view model (a record or a multi-edit row); strings come quoted, as for a VBA call.
    ''' </summary>
    Public Shared Function GetDataClassFilterValues(filterValues As String, viewModel As PartViewModelBase) As String
        If String.IsNullOrEmpty(filterValues) OrElse viewModel Is Nothing OrElse viewModel.DataFields Is Nothing Then Return filterValues
        PlaceholderResolution.ResolveFieldValues(
            Function(fieldName)
                Dim field As DataFieldViewModel = Nothing
                If Not viewModel.DataFields.TryGetValue(fieldName, field) Then Return Nothing
                Return New Tuple(Of DataTypeSimple, IEnumerable(Of String))(Conversion.DataTypeDataRecordToSimple(field.DataType), {field.ValueInvariant})
            End Function, PlaceholderResolution.ResolutionMode.VBA, 1, filterValues)
        Return filterValues
    End Function

    ''' <summary>
    ''' Opens the function menu of the data class at the context button; items is the selection the
    ''' functions are enabled for, and clickHandler gets the clicks (the MenuItem's Tag is the Function).
    ''' </summary>
    Public Shared Sub OnDataClassContextMenuDCCommand(partControl As IPartControl, dataClass As DataClass, items As IList, dataClassViewModel As DataClassViewModel, clickHandler As RoutedEventHandler, button As ButtonInfo)
        If dataClass Is Nothing Then Return
        ContextMenuManager.SelectedItems = items
        Dim menu = ContextMenuManager.GetFunctionsMenu(Nothing, partControl.Metadata.Type, dataClass.FunctionSet, ContextMenuManager.SelectionUnit.SingleSelection, clickHandler, partControl, dataClass.FunctionSetActivationList)
        If menu Is Nothing OrElse menu.Items.Count = 0 Then Return
        If button IsNot Nothing Then button.ContextMenu = menu
        menu.IsOpen = True
    End Sub

    ''' <summary>
    ''' Closes the context menu of a clicked item. False for an item that opens a submenu (its
    ''' handler also gets the click of the sub-item): such a click is not to be processed.
    ''' </summary>
    Public Shared Function ContextMenuClose(menuItem As MenuItem) As Boolean
        If menuItem Is Nothing OrElse menuItem.HasItems Then Return False
        Dim parent As DependencyObject = menuItem.Parent
        While parent IsNot Nothing AndAlso Not TypeOf parent Is ContextMenu
            parent = LogicalTreeHelper.GetParent(parent)
        End While
        If parent IsNot Nothing Then DirectCast(parent, ContextMenu).IsOpen = False
        Return True
    End Function
End Class
End Namespace
