// Stand-in for the DevExpress 16.2 editor, docking and rich edit localizers and their string ids.
// Each string id enum holds only the ids the program uses; the localizers are the table-based
// XtraLocalizer<T> of this stand-in.

namespace DevExpress.Xpf.Editors
{
    public enum EditorStringId
    {
        Apply, Cancel, Clear, ColorEdit_AutomaticButtonCaption, ColorEdit_DefaultColors_Blue,
        ColorEdit_DefaultColors_DarkBlue, ColorEdit_DefaultColors_DarkRed, ColorEdit_DefaultColors_Green,
        ColorEdit_DefaultColors_LightBlue, ColorEdit_DefaultColors_LightGreen,
        ColorEdit_DefaultColors_Orange, ColorEdit_DefaultColors_Purple, ColorEdit_DefaultColors_Red,
        ColorEdit_DefaultColors_Yellow, ColorEdit_MoreColorsButtonCaption, ColorEdit_StandardColorsCaption,
        ColorEdit_ThemeColorsCaption, DisplayFormatHelperWrongDisplayFormatValue,
        DisplayFormatTextControlDisplayFormatText, DisplayFormatTextControlExample,
        DisplayFormatTextControlPrefix, DisplayFormatTextControlSuffix, FilterClauseAnyOf,
        FilterClauseBeginsWith, FilterClauseBetween, FilterClauseBetweenAnd, FilterClauseContains,
        FilterClauseDoesNotContain, FilterClauseDoesNotEqual, FilterClauseEndsWith, FilterClauseEquals,
        FilterClauseGreater, FilterClauseGreaterOrEqual, FilterClauseIsBeyondThisYear,
        FilterClauseIsEarlierThisMonth, FilterClauseIsEarlierThisWeek, FilterClauseIsEarlierThisYear,
        FilterClauseIsLastWeek, FilterClauseIsLaterThisMonth, FilterClauseIsLaterThisWeek,
        FilterClauseIsLaterThisYear, FilterClauseIsNextWeek, FilterClauseIsNotNull,
        FilterClauseIsNotNullOrEmpty, FilterClauseIsNull, FilterClauseIsNullOrEmpty,
        FilterClauseIsPriorThisYear, FilterClauseIsToday, FilterClauseIsTomorrow, FilterClauseIsYesterday,
        FilterClauseLess, FilterClauseLessOrEqual, FilterClauseLike, FilterClauseNoneOf,
        FilterClauseNotBetween, FilterClauseNotLike, FilterCriteriaToStringBetween,
        FilterCriteriaToStringBinaryOperatorLike, FilterCriteriaToStringFunctionContains,
        FilterCriteriaToStringFunctionEndsWith, FilterCriteriaToStringFunctionIsNullOrEmpty,
        FilterCriteriaToStringFunctionStartsWith, FilterCriteriaToStringGroupOperatorAnd,
        FilterCriteriaToStringNotLike, FilterCriteriaToStringUnaryOperatorNot,
        FilterDateTimeOperatorMenuCaption, FilterEmptyValueText, FilterGroupAddCondition,
        FilterGroupAddGroup, FilterGroupAnd, FilterGroupClearAll, FilterGroupNotAnd, FilterGroupNotOr,
        FilterGroupOr, FilterGroupRemoveGroup, FilterPanelClearFilter, FilterPanelDisableFilter,
        FilterPanelEditFilter, FilterPanelEnableFilter, FilterToolTipElementAdd, FilterToolTipKeysAdd,
        FilterToolTipKeysRemove, FilterToolTipNodeAdd, FilterToolTipNodeRemove, LookUpClose, LookUpSearch,
        OK, Of, Page, SelectAll, WaitIndicatorText
    }

    /// <summary>
    /// The empty body leaves this localizer's table empty, while the DevExpress editor localizer
    /// comes filled with the English text of each editor string id.
    /// </summary>
    public class EditorLocalizer : DevExpress.Utils.Localization.XtraLocalizer<EditorStringId>
    {
    }
}

namespace DevExpress.Xpf.Docking.Base
{
    public enum DockingStringId
    {
        ControlButtonExpand, ControlButtonScrollNext, ControlButtonScrollPrev, DefaultEmptySpaceContent,
        DefaultLabelContent, DefaultSeparatorContent, DefaultSplitterContent, MenuItemBottom,
        MenuItemCaptionLocation, MenuItemEndCustomization, MenuItemExpandGroup, MenuItemGroupItems,
        MenuItemGroupOrientation, MenuItemHideCustomizationWindow, MenuItemHideItem, MenuItemHorizontal,
        MenuItemLeft, MenuItemRename, MenuItemRestoreItem, MenuItemRight, MenuItemShowCaption,
        MenuItemShowControl, MenuItemStyle, MenuItemTop, MenuItemUngroup, MenuItemVertical, NewGroupCaption,
        TitleCustomizationForm, TitleHiddenItemsList, TitleLayoutTreeView
    }

    /// <summary>
    /// Adds no texts in this stub, unlike the DevExpress docking localizer, which supplies English
    /// defaults for its ids.
    /// </summary>
    public class DockingLocalizer : DevExpress.Utils.Localization.XtraLocalizer<DockingStringId>
    {
    }
}

namespace DevExpress.XtraRichEdit.Localization
{
    public enum XtraRichEditStringId
    {
        Caption_OutlineLevel1, Caption_OutlineLevel2, Caption_OutlineLevel3, Caption_OutlineLevel4,
        Caption_OutlineLevel5, Caption_OutlineLevel6, Caption_OutlineLevel7, Caption_OutlineLevel8,
        Caption_OutlineLevel9, Caption_OutlineLevelBody, Caption_ParagraphAlignment_Center,
        Caption_ParagraphAlignment_Justify, Caption_ParagraphAlignment_Left,
        Caption_ParagraphAlignment_Right, Caption_ParagraphFirstLineIndent_Hanging,
        Caption_ParagraphFirstLineIndent_Indented, Caption_ParagraphFirstLineIndent_None,
        Caption_ParagraphLineSpacing_AtLeast, Caption_ParagraphLineSpacing_Double,
        Caption_ParagraphLineSpacing_Exactly, Caption_ParagraphLineSpacing_Multiple,
        Caption_ParagraphLineSpacing_Sesquialteral, Caption_ParagraphLineSpacing_Single,
        MenuCmd_CopySelection, MenuCmd_CutSelection, MenuCmd_DecrementIndent, MenuCmd_IncrementIndent,
        MenuCmd_Paste, MenuCmd_ShowFontForm, MenuCmd_ShowParagraphForm, Underline_None
    }

    /// <summary>
    /// Adds no texts in this stub, unlike the DevExpress rich edit localizer, which supplies
    /// English defaults for its ids.
    /// </summary>
    public class XtraRichEditLocalizer : DevExpress.Utils.Localization.XtraLocalizer<XtraRichEditStringId>
    {
    }
}

namespace DevExpress.Xpf.RichEdit.Localization
{
    public enum RichEditControlStringId
    {
        Caption_FontForm, Caption_FontFormAllCapsCheckEdit, Caption_FontFormBoldItalicListBox,
        Caption_FontFormBoldListBox, Caption_FontFormDoubleStrikeoutRadionButton,
        Caption_FontFormEffectsLabel, Caption_FontFormForeColorLabel, Caption_FontFormHiddenCheckEdit,
        Caption_FontFormItalicListBox, Caption_FontFormNameLabel, Caption_FontFormNormalListBox,
        Caption_FontFormSizeLabel, Caption_FontFormStrikeNormalRadioButton,
        Caption_FontFormStrikeoutRadioButton, Caption_FontFormStyleLabel,
        Caption_FontFormSubscriptRadioButton, Caption_FontFormSuperscriptRadioButton,
        Caption_FontFormUnderlineColorLabel, Caption_FontFormUnderlineLabel,
        Caption_FontFormUnderlineWordsOnlyCheckEdit, Caption_ParagraphForm,
        Caption_ParagraphFormAlignmentLabel, Caption_ParagraphFormContextualSpacingCheckEdit,
        Caption_ParagraphFormGeneralLabel, Caption_ParagraphFormIndentationLabel,
        Caption_ParagraphFormIndentsAndSpacing, Caption_ParagraphFormKeepLinesTogetherLabel,
        Caption_ParagraphFormLineAndPageBreaks, Caption_ParagraphFormOutlineLevelLabel,
        Caption_ParagraphFormPageBreakBeforeLabel, Caption_ParagraphFormPaginationLabel,
        Caption_ParagraphFormSpacingLabel, Caption_ParagraphIndentationByLabel,
        Caption_ParagraphIndentationLeftLabel, Caption_ParagraphIndentationRightLabel,
        Caption_ParagraphIndentationSpecialLabel, Caption_ParagraphSpacingAfterLabel,
        Caption_ParagraphSpacingAtLabel, Caption_ParagraphSpacingBeforeLabel,
        Caption_ParagraphSpacingLineSpacingLabel
    }

    /// <summary>
    /// Adds no texts in this stub, unlike the DevExpress WPF rich edit localizer, which supplies
    /// English defaults for its form captions.
    /// </summary>
    public class XpfRichEditLocalizer : DevExpress.Utils.Localization.XtraLocalizer<RichEditControlStringId>
    {
    }
}
