namespace Renlarex.Shared.RealTimeData.Common.MacroInterpreter
{
    /// <summary>
    /// Members before the explicit 100 number 0 to 22 by order, with OpenReport at 22. Inserting
    /// one among them renumbers everything after it. The Get members number 100 to 106.
    /// </summary>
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
        /// Restarts numbering at 100, so AddRecentListEntry ends up at 106.
        /// </summary>
        GetFieldActiveState = 100,
        GetFieldVisibleState,
        GetFieldReadOnlyState,
        GetFieldItemCount,
        GetDataRefValue,
        RefreshDataReference,
        AddRecentListEntry
	}

    /// <summary>
    /// Waiting is 0, so an unset state reads as Waiting. Aborted is explicitly -1, and Button2 and
    /// Button3 follow Button1 as 2 and 3.
    /// </summary>
    public enum MessageBoxState
    {
        Waiting = 0,
        Button1 = 1,
        Button2,
        Button3,
        Aborted = -1
    }
}
