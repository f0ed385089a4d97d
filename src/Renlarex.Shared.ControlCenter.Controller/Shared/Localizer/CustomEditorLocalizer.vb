' Replaces selected built-in texts of the DevExpress WPF editor controls with strings from the
' project's resources. The class overrides the localizer's table-building step, which is the only
' code here. It first lets the base class load its defaults, then overwrites one entry per listed
' EditorStringId with a resource string. Because the values come from the generated My.Resources
' properties, the text stored for each ID is resolved for the resource culture in effect when the
' table is built.
Imports Renlarex.Shared.ControlCenter.Controller.My.Resources
Imports DevExpress.Xpf.Editors

Namespace [Shared].Localizer
    ''' <summary>
    ''' A subclass of EditorLocalizer whose only change is the string table. Texts it does not list
    ''' stay as the base class supplies them.
    ''' </summary>
    Public Class CustomEditorLocalizer
        Inherits DevExpress.Xpf.Editors.EditorLocalizer
        ''' <summary>
        ''' Builds the ID-to-text table the localizer looks texts up in. Each AddString pairs one
        ''' EditorStringId with the resource property named after it, following the
        ''' CustomEditorLocalizer_&lt;Id&gt; pattern. A new ID needs both the enum member and a
        ''' matching resource entry, or the project will not compile.
        ''' </summary>
        Protected Overrides Sub PopulateStringTable()
            ' The base call must come first: it fills the table with the library defaults, so the
            ' AddString calls below replace only the listed IDs. Moving it after them would let
            ' the defaults overwrite these values, and removing it would leave unlisted IDs
            ' without the base class's texts.
            MyBase.PopulateStringTable()
            ' Generic dialog button captions. The unqualified names resolve to the My.Resources
            ' properties through the Imports on the opening line.
            AddString(EditorStringId.OK, CustomEditorLocalizer_OK)
            AddString(EditorStringId.Cancel, CustomEditorLocalizer_Cancel)
            AddString(EditorStringId.Apply, CustomEditorLocalizer_Apply)
            ' Captions inside the color picker: the automatic button, the theme and standard
            ' palette headings, and the button that opens the fuller color chooser.
            AddString(EditorStringId.ColorEdit_AutomaticButtonCaption, CustomEditorLocalizer_ColorEdit_AutomaticButtonCaption)
            AddString(EditorStringId.ColorEdit_ThemeColorsCaption, CustomEditorLocalizer_ColorEdit_ThemeColorsCaption)
            AddString(EditorStringId.ColorEdit_MoreColorsButtonCaption, CustomEditorLocalizer_ColorEdit_MoreColorsButtonCaption)
            AddString(EditorStringId.ColorEdit_StandardColorsCaption, CustomEditorLocalizer_ColorEdit_StandardColorsCaption)
            ' Names of the color picker's default palette swatches, DarkRed through Purple, one
            ' entry each.
            AddString(EditorStringId.ColorEdit_DefaultColors_DarkRed, CustomEditorLocalizer_ColorEdit_DefaultColors_DarkRed)
            AddString(EditorStringId.ColorEdit_DefaultColors_Red, CustomEditorLocalizer_ColorEdit_DefaultColors_Red)
            AddString(EditorStringId.ColorEdit_DefaultColors_Orange, CustomEditorLocalizer_ColorEdit_DefaultColors_Orange)
            AddString(EditorStringId.ColorEdit_DefaultColors_Yellow, CustomEditorLocalizer_ColorEdit_DefaultColors_Yellow)
            AddString(EditorStringId.ColorEdit_DefaultColors_LightGreen, CustomEditorLocalizer_ColorEdit_DefaultColors_LightGreen)
            AddString(EditorStringId.ColorEdit_DefaultColors_Green, CustomEditorLocalizer_ColorEdit_DefaultColors_Green)
            AddString(EditorStringId.ColorEdit_DefaultColors_LightBlue, CustomEditorLocalizer_ColorEdit_DefaultColors_LightBlue)
            AddString(EditorStringId.ColorEdit_DefaultColors_Blue, CustomEditorLocalizer_ColorEdit_DefaultColors_Blue)
            AddString(EditorStringId.ColorEdit_DefaultColors_DarkBlue, CustomEditorLocalizer_ColorEdit_DefaultColors_DarkBlue)
            AddString(EditorStringId.ColorEdit_DefaultColors_Purple, CustomEditorLocalizer_ColorEdit_DefaultColors_Purple)
            ' Select-all and clear commands used by the editors.
            AddString(EditorStringId.SelectAll, CustomEditorLocalizer_SelectAll)
            AddString(EditorStringId.Clear, CustomEditorLocalizer_Clear)
            ' Operator names offered when building a filter condition, from Equals down to
            ' NotBetween. Each one pairs an enum member with the resource of the same suffix, so
            ' renaming a resource key means editing the matching line here.
            AddString(EditorStringId.FilterClauseEquals, CustomEditorLocalizer_FilterClauseEquals)
            AddString(EditorStringId.FilterClauseDoesNotEqual, CustomEditorLocalizer_FilterClauseDoesNotEqual)
            AddString(EditorStringId.FilterClauseGreater, CustomEditorLocalizer_FilterClauseGreater)
            AddString(EditorStringId.FilterClauseGreaterOrEqual, CustomEditorLocalizer_FilterClauseGreaterOrEqual)
            AddString(EditorStringId.FilterClauseLess, CustomEditorLocalizer_FilterClauseLess)
            AddString(EditorStringId.FilterClauseLessOrEqual, CustomEditorLocalizer_FilterClauseLessOrEqual)
            AddString(EditorStringId.FilterClauseContains, CustomEditorLocalizer_FilterClauseContains)
            AddString(EditorStringId.FilterClauseDoesNotContain, CustomEditorLocalizer_FilterClauseDoesNotContain)
            AddString(EditorStringId.FilterClauseBeginsWith, CustomEditorLocalizer_FilterClauseBeginsWith)
            AddString(EditorStringId.FilterClauseEndsWith, CustomEditorLocalizer_FilterClauseEndsWith)
            AddString(EditorStringId.FilterClauseLike, CustomEditorLocalizer_FilterClauseLike)
            AddString(EditorStringId.FilterClauseNotLike, CustomEditorLocalizer_FilterClauseNotLike)
            AddString(EditorStringId.FilterClauseBetween, CustomEditorLocalizer_FilterClauseBetween)
            AddString(EditorStringId.FilterClauseNotBetween, CustomEditorLocalizer_FilterClauseNotBetween)
            ' BetweenAnd is a separate entry from Between, so both must be kept in step when the
            ' wording of a range condition changes.
            AddString(EditorStringId.FilterClauseBetweenAnd, CustomEditorLocalizer_FilterClauseBetweenAnd)
            AddString(EditorStringId.FilterClauseIsNullOrEmpty, CustomEditorLocalizer_FilterClauseIsNullOrEmpty)
            AddString(EditorStringId.FilterClauseIsNotNullOrEmpty, CustomEditorLocalizer_FilterClauseIsNotNullOrEmpty)
            ' Text the filter shows when a value is empty.
            AddString(EditorStringId.FilterEmptyValueText, CustomEditorLocalizer_FilterEmptyValueText)
            ' Operators for matching against a set of values, AnyOf and NoneOf.
            AddString(EditorStringId.FilterClauseAnyOf, CustomEditorLocalizer_FilterClauseAnyOf)
            AddString(EditorStringId.FilterClauseNoneOf, CustomEditorLocalizer_FilterClauseNoneOf)
            ' Caption of the menu that groups the date-time operators listed below.
            AddString(EditorStringId.FilterDateTimeOperatorMenuCaption, CustomEditorLocalizer_FilterDateTimeOperatorMenuCaption)
            ' Relative date operators, from beyond this year through prior to this year. They come
            ' in pairs and steps (later/earlier, next/last, tomorrow/yesterday), so adding one
            ' side usually means adding the other as well.
            AddString(EditorStringId.FilterClauseIsBeyondThisYear, CustomEditorLocalizer_FilterClauseIsBeyondThisYear)
            AddString(EditorStringId.FilterClauseIsLaterThisYear, CustomEditorLocalizer_FilterClauseIsLaterThisYear)
            AddString(EditorStringId.FilterClauseIsLaterThisMonth, CustomEditorLocalizer_FilterClauseIsLaterThisMonth)
            AddString(EditorStringId.FilterClauseIsLaterThisWeek, CustomEditorLocalizer_FilterClauseIsLaterThisWeek)
            AddString(EditorStringId.FilterClauseIsNextWeek, CustomEditorLocalizer_FilterClauseIsNextWeek)
            AddString(EditorStringId.FilterClauseIsTomorrow, CustomEditorLocalizer_FilterClauseIsTomorrow)
            AddString(EditorStringId.FilterClauseIsToday, CustomEditorLocalizer_FilterClauseIsToday)
            AddString(EditorStringId.FilterClauseIsYesterday, CustomEditorLocalizer_FilterClauseIsYesterday)
            AddString(EditorStringId.FilterClauseIsEarlierThisWeek, CustomEditorLocalizer_FilterClauseIsEarlierThisWeek)
            AddString(EditorStringId.FilterClauseIsEarlierThisMonth, CustomEditorLocalizer_FilterClauseIsEarlierThisMonth)
            AddString(EditorStringId.FilterClauseIsEarlierThisYear, CustomEditorLocalizer_FilterClauseIsEarlierThisYear)
            AddString(EditorStringId.FilterClauseIsLastWeek, CustomEditorLocalizer_FilterClauseIsLastWeek)
            AddString(EditorStringId.FilterClauseIsPriorThisYear, CustomEditorLocalizer_FilterClauseIsPriorThisYear)
            ' Null tests, kept apart from the null-or-empty pair listed above.
            AddString(EditorStringId.FilterClauseIsNull, CustomEditorLocalizer_FilterClauseIsNull)
            AddString(EditorStringId.FilterClauseIsNotNull, CustomEditorLocalizer_FilterClauseIsNotNull)
            ' Names of the logical group operators, including their negated NotAnd and NotOr
            ' forms.
            AddString(EditorStringId.FilterGroupAnd, CustomEditorLocalizer_FilterGroupAnd)
            AddString(EditorStringId.FilterGroupOr, CustomEditorLocalizer_FilterGroupOr)
            AddString(EditorStringId.FilterGroupNotAnd, CustomEditorLocalizer_FilterGroupNotAnd)
            AddString(EditorStringId.FilterGroupNotOr, CustomEditorLocalizer_FilterGroupNotOr)
            ' Commands on a filter group: add a condition, add a nested group, clear all, remove
            ' the group.
            AddString(EditorStringId.FilterGroupAddCondition, CustomEditorLocalizer_FilterGroupAddCondition)
            AddString(EditorStringId.FilterGroupAddGroup, CustomEditorLocalizer_FilterGroupAddGroup)
            AddString(EditorStringId.FilterGroupClearAll, CustomEditorLocalizer_FilterGroupClearAll)
            AddString(EditorStringId.FilterGroupRemoveGroup, CustomEditorLocalizer_FilterGroupRemoveGroup)
            ' Paging words Of and Page, paired with lookup search and close below.
            AddString(EditorStringId.Of, CustomEditorLocalizer_Of)
            AddString(EditorStringId.Page, CustomEditorLocalizer_Page)
            AddString(EditorStringId.LookUpSearch, CustomEditorLocalizer_LookUpSearch)
            AddString(EditorStringId.LookUpClose, CustomEditorLocalizer_LookUpClose)
            ' Filter panel commands. Disable and Enable are separate IDs, so each state has its
            ' own text.
            AddString(EditorStringId.FilterPanelClearFilter, CustomEditorLocalizer_FilterPanelClearFilter)
            AddString(EditorStringId.FilterPanelEditFilter, CustomEditorLocalizer_FilterPanelEditFilter)
            AddString(EditorStringId.FilterPanelDisableFilter, CustomEditorLocalizer_FilterPanelDisableFilter)
            AddString(EditorStringId.FilterPanelEnableFilter, CustomEditorLocalizer_FilterPanelEnableFilter)
            ' Tooltips for adding and removing keys, nodes and elements in the filter editor.
            AddString(EditorStringId.FilterToolTipKeysAdd, CustomEditorLocalizer_FilterToolTipKeysAdd)
            AddString(EditorStringId.FilterToolTipNodeAdd, CustomEditorLocalizer_FilterToolTipNodeAdd)
            AddString(EditorStringId.FilterToolTipElementAdd, CustomEditorLocalizer_FilterToolTipElementAdd)
            AddString(EditorStringId.FilterToolTipNodeRemove, CustomEditorLocalizer_FilterToolTipNodeRemove)
            AddString(EditorStringId.FilterToolTipKeysRemove, CustomEditorLocalizer_FilterToolTipKeysRemove)
            ' Texts of the display-format control: prefix and suffix labels, a message for a wrong
            ' format value, the format text label and the example label.
            AddString(EditorStringId.DisplayFormatTextControlPrefix, CustomEditorLocalizer_DisplayFormatTextControlPrefix)
            AddString(EditorStringId.DisplayFormatTextControlSuffix, CustomEditorLocalizer_DisplayFormatTextControlSuffix)
            AddString(EditorStringId.DisplayFormatHelperWrongDisplayFormatValue, CustomEditorLocalizer_DisplayFormatHelperWrongDisplayFormatValue)
            AddString(EditorStringId.DisplayFormatTextControlDisplayFormatText, CustomEditorLocalizer_DisplayFormatTextControlDisplayFormatText)
            AddString(EditorStringId.DisplayFormatTextControlExample, CustomEditorLocalizer_DisplayFormatTextControlExample)
            ' Words used when a filter criteria expression is turned into readable text. These are
            ' separate IDs from the FilterClause operator names above, so the same operator can
            ' read differently in a displayed expression than in the operator list.
            AddString(EditorStringId.FilterCriteriaToStringFunctionStartsWith, CustomEditorLocalizer_FilterCriteriaToStringFunctionStartsWith)
            AddString(EditorStringId.FilterCriteriaToStringGroupOperatorAnd, CustomEditorLocalizer_FilterCriteriaToStringGroupOperatorAnd)
            AddString(EditorStringId.FilterCriteriaToStringBetween, CustomEditorLocalizer_FilterCriteriaToStringBetween)
            AddString(EditorStringId.FilterCriteriaToStringFunctionContains, CustomEditorLocalizer_FilterCriteriaToStringFunctionContains)
            AddString(EditorStringId.FilterCriteriaToStringUnaryOperatorNot, CustomEditorLocalizer_FilterCriteriaToStringUnaryOperatorNot)
            AddString(EditorStringId.FilterCriteriaToStringFunctionEndsWith, CustomEditorLocalizer_FilterCriteriaToStringFunctionEndsWith)
            AddString(EditorStringId.FilterCriteriaToStringBinaryOperatorLike, CustomEditorLocalizer_FilterCriteriaToStringBinaryOperatorLike)
            AddString(EditorStringId.FilterCriteriaToStringNotLike, CustomEditorLocalizer_FilterCriteriaToStringNotLike)
            AddString(EditorStringId.FilterCriteriaToStringFunctionIsNullOrEmpty, CustomEditorLocalizer_FilterCriteriaToStringFunctionIsNullOrEmpty)
            ' Text of the wait indicator. It is the last entry, and nothing after it changes the
            ' table.
            AddString(EditorStringId.WaitIndicatorText, CustomEditorLocalizer_WaitIndicatorText)
        End Sub
    End Class
End Namespace
