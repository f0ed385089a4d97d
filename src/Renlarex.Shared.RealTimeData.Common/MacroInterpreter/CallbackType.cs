/*
 * Numbers callback kinds and message-box states. CallbackType's first block counts up implicitly
 * from GetFieldValue = 0 to OpenReport = 22. A second block starts at GetFieldActiveState = 100
 * and runs to AddRecentListEntry = 106. The members after that are aliases that reuse existing
 * values rather than adding new ones.
 */
namespace Renlarex.Shared.RealTimeData.Common.MacroInterpreter
{
    public enum CallbackType
    {
        GetFieldValue,
        SetFieldValue,
        SetFieldActiveState,
        SetFieldVisibilityState,
        Error,
        MessageField,
        CallMacroDll,
        VBACall,
        GetMessageFromMetadata,
        SetAdHocFilterSearch,
        CallContextMenu,
        SearchDataRecord,
        SaveDataRecord,
        LoadDataRecord,
        SetFieldReadOnlyState,
        InsertText,
        SetFieldEmpty,
        HighlightContextMenuButton,
        ErrorToMessageList,
        InfoToMessageList,
        OpenSelectionDialog,
        RefreshList,
        OpenReport,
        /// <summary>
        /// Setting 100 here leaves 23 to 99 unused. Inserting a member above this line shifts every
        /// later implicit value in the first block, and the aliases defined from those members
        /// follow the shift.
        /// </summary>
        GetFieldActiveState = 100,
        GetFieldVisibleState,
        GetFieldReadOnlyState,
        GetFieldItemCount,
        GetDataRefValue,
        RefreshDataReference,
        AddRecentListEntry,
        // Names of another version (024).
        Field_GetFieldValue = GetFieldValue,
        Field_SetFieldValue = SetFieldValue,
        Field_SetFieldActiveState = SetFieldActiveState,
        Field_SetFieldVisibilityState = SetFieldVisibilityState,
        /// <summary>
        /// Field_DelFieldValue and SetFieldValueFormatEx both equal SetFieldEmpty (16), so a switch
        /// cannot give them separate cases, and ToString yields just one of the three names.
        /// </summary>
        Field_DelFieldValue = SetFieldEmpty,
        SetFieldValueFormatEx = SetFieldEmpty,
        Field_GetFieldUiState_Enabled = GetFieldActiveState,
        GetFieldUiState = GetFieldActiveState,
        Field_GetFieldUiState_Visible = GetFieldVisibleState,
        GetFieldVisibilityStatus = GetFieldVisibleState,
        GetFieldReadonlyStatus = GetFieldReadOnlyState,
        List_GetItemCount = GetFieldItemCount,
        ErrorMessage = Error,
        DialogCheckMessage = MessageField,
        GetMessage = GetMessageFromMetadata,
        SearchDataRecordByParams = SetAdHocFilterSearch,
        SetAdditionalSearchFilterValue = SetAdHocFilterSearch,
        OpenContextMenu = CallContextMenu,
        SearchDataRecordByFunction = SearchDataRecord,
        CommitData = SaveDataRecord,
        LoadDataRecordByKeyNamed = LoadDataRecord,
        ShowSelectionDialog = OpenSelectionDialog
	}

    /// <summary>
    /// Waiting is 0, the buttons are 1 to 3 and Aborted is -1; the aliases Cancel, Retry and Closed
    /// map to Button1, Button2 and Aborted.
    /// </summary>
    public enum MessageBoxState
    {
        Waiting = 0,
        Button1 = 1,
        Button2,
        Button3,
        Aborted = -1,
        // Names of another version (024).
        Cancel = Button1,
        Retry = Button2,
        Closed = Aborted
    }
}
