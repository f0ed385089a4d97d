namespace Renlarex.Shared.Wpf.DragDock
{
    /// <summary>
    /// Kind of a host event (DragDockPanelHost.OnHostChange). Names that stand for the same event
    /// in the views of different versions share one value, so every view's case matches what the
    /// host raises.
    /// </summary>
    public enum EventTyp
    {
        /// <summary>A panel is being dragged.</summary>
        DragStart,
        /// <summary>A drag ended on the same page; the layout changed.</summary>
        DragDrop,
        /// <summary>A drag onto another page's tab; Cancel stops the move.</summary>
        DragDropping,
        /// <summary>The panel was moved to another page.</summary>
        DragDropped,
        Maximize,
        Maximized,
        Minimize,
        Minimized,
        Restore,
        Restored,
        /// <summary>A panel is to be closed; Cancel keeps it.</summary>
        Closing,
        Closed,
        Properties,
        Properies = Properties,
        ShowPanelProperties = Properties,
        Refresh,
        RefreshPanel = Refresh,
        SwitchView,
        Filter,
        Review,
        Print,
        /// <summary>The header's selection dialog button was pressed.</summary>
        PreViewList,

        // Queries: the host sets Result to true, the handler may change it.
        CanSwitchView,
        CanMinimize,
        CanMinimizePanel = CanMinimize,
        CanMaximize,
        CanMaximizePanel = CanMaximize,
        CanClose,
        CanClosePanel = CanClose,
        CanEditProperties,
        CanClearPanel,
        HasSelectionDialog,

        // Changes of the host's panels.
        PanelAdd,
        PanelRemove,
        /// <summary>A hidden panel was shown again.</summary>
        PanelUnHiden,
        /// <summary>All panels are shown (batch mode ended).</summary>
        ShowAllPanels,
        /// <summary>The selected panel of a multi panel changed.</summary>
        SetCurrentPanelTitle,
        /// <summary>Positions or sizes of panels changed.</summary>
        DragDockElementPosChanged,
        SyncMasterDetailLayoutHost = DragDockElementPosChanged,
        /// <summary>A change of the host's panels is complete.</summary>
        CompleteChanged,
        BeforeHostChange,
        AfterHostChange,
        /// <summary>The last panel left the host.</summary>
        HostSwitchEmpty,
        /// <summary>A panel's content is removed from the host.</summary>
        UnloadDetailControll
    }
}
