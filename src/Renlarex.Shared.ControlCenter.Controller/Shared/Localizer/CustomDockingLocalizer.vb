' Replaces selected texts of the DevExpress docking UI with strings from the project's resources.
' The PopulateStringTable override lets the base class fill its default table first and then adds
' resource strings for chosen string IDs. Those entries take the place of the defaults, while
' every ID not listed keeps the base text.
Imports DevExpress.Xpf.Docking.Base

Namespace [Shared].Localizer
Public Class CustomDockingLocalizer
    Inherits DockingLocalizer

    ''' <summary>
    ''' Strings are read from My.Resources when the table is populated, so the resource culture in
    ''' effect at that moment decides their language.
    ''' </summary>
    Protected Overrides Sub PopulateStringTable()
        ' The base call fills every default entry first, so IDs not listed below still have text.
        MyBase.PopulateStringTable()

        ' Titles of the layout customization windows and the items of its context menus, such as
        ' renaming, grouping, orientation, hiding and restoring.
        MyBase.AddString(DockingStringId.TitleCustomizationForm, My.Resources.CustomDockingLocalizer_TitleCustomizationForm)
        MyBase.AddString(DockingStringId.TitleLayoutTreeView, My.Resources.CustomDockingLocalizer_TitleLayoutTreeView)
        MyBase.AddString(DockingStringId.TitleHiddenItemsList, My.Resources.CustomDockingLocalizer_TitleHiddenItemsList)
        MyBase.AddString(DockingStringId.MenuItemEndCustomization, My.Resources.CustomDockingLocalizer_MenuItemEndCustomization)
        MyBase.AddString(DockingStringId.MenuItemHideCustomizationWindow, My.Resources.CustomDockingLocalizer_MenuItemHideCustomizationWindow)
        MyBase.AddString(DockingStringId.MenuItemShowCaption, My.Resources.CustomDockingLocalizer_MenuItemShowCaption)
        MyBase.AddString(DockingStringId.MenuItemRename, My.Resources.CustomDockingLocalizer_MenuItemRename)
        MyBase.AddString(DockingStringId.MenuItemGroupOrientation, My.Resources.CustomDockingLocalizer_MenuItemGroupOrientation)
        MyBase.AddString(DockingStringId.MenuItemHorizontal, My.Resources.CustomDockingLocalizer_MenuItemHorizontal)
        MyBase.AddString(DockingStringId.MenuItemVertical, My.Resources.CustomDockingLocalizer_MenuItemVertical)
        MyBase.AddString(DockingStringId.MenuItemLeft, My.Resources.CustomDockingLocalizer_MenuItemLeft)
        MyBase.AddString(DockingStringId.MenuItemRight, My.Resources.CustomDockingLocalizer_MenuItemRight)
        MyBase.AddString(DockingStringId.MenuItemTop, My.Resources.CustomDockingLocalizer_MenuItemTop)
        MyBase.AddString(DockingStringId.MenuItemBottom, My.Resources.CustomDockingLocalizer_MenuItemBottom)
        MyBase.AddString(DockingStringId.MenuItemGroupItems, My.Resources.CustomDockingLocalizer_MenuItemGroupItems)
        MyBase.AddString(DockingStringId.MenuItemStyle, My.Resources.CustomDockingLocalizer_MenuItemStyle)
        MyBase.AddString(DockingStringId.MenuItemHideItem, My.Resources.CustomDockingLocalizer_MenuItemHideItem)
        MyBase.AddString(DockingStringId.MenuItemRestoreItem, My.Resources.CustomDockingLocalizer_MenuItemRestoreItem)
        MyBase.AddString(DockingStringId.MenuItemUngroup, My.Resources.CustomDockingLocalizer_MenuItemUngroup)

        ' Default content texts for label, empty-space, separator and splitter items.
        MyBase.AddString(DockingStringId.DefaultLabelContent, My.Resources.CustomDockingLocalizer_DefaultLabelContent)
        MyBase.AddString(DockingStringId.DefaultEmptySpaceContent, My.Resources.CustomDockingLocalizer_DefaultEmptySpaceContent)
        MyBase.AddString(DockingStringId.DefaultSeparatorContent, My.Resources.CustomDockingLocalizer_DefaultSeparatorContent)
        MyBase.AddString(DockingStringId.DefaultSplitterContent, My.Resources.CustomDockingLocalizer_DefaultSplitterContent)

        ' The remaining entries cover the caption for new groups, the caption-location and
        ' show-control menu items, and the expand and scroll control buttons.
        MyBase.AddString(DockingStringId.NewGroupCaption, My.Resources.CustomDockingLocalizer_NewGroupCaption)
        MyBase.AddString(DockingStringId.MenuItemCaptionLocation, My.Resources.CustomDockingLocalizer_MenuItemCaptionLocation)
        MyBase.AddString(DockingStringId.MenuItemShowControl, My.Resources.CustomDockingLocalizer_MenuItemShowControl)
        MyBase.AddString(DockingStringId.ControlButtonExpand, My.Resources.CustomDockingLocalizer_ControlButtonExpand)
        MyBase.AddString(DockingStringId.MenuItemExpandGroup, My.Resources.CustomDockingLocalizer_MenuItemExpandGroup)
        MyBase.AddString(DockingStringId.ControlButtonScrollNext, My.Resources.CustomDockingLocalizer_ControlButtonScrollNext)
        MyBase.AddString(DockingStringId.ControlButtonScrollPrev, My.Resources.CustomDockingLocalizer_ControlButtonScrollPrev)
    End Sub
End Class
End Namespace
