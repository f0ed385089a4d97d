namespace Renlarex.Shared.Wpf.DragDock
{
    /// <summary>
    /// Handler of DragDockPanelHost.OnHostChange.
    /// </summary>
    public delegate void HostChange(object sender, HostEventArgs e);

    /// <summary>
    /// Handler of the drag events of a DragDockPanel.
    /// </summary>
    public delegate void DragEventHander(object sender, DragEventArgs e);

    /// <summary>
    /// Handler of DragDockPanel.HiddenChanged.
    /// </summary>
    public delegate void HiddenChangedEventHander(DragDockPanel sender, HiddenEventArgs e);
}
