' Translates the WPF rich text editor's font and paragraph dialogs by replacing their captions
' with project resource strings. The single override first lets the base localizer fill in every
' default, then overwrites the listed ids. Each text is read through `My.Resources` when the table
' is built, so the UI culture at that moment picks the language. Dialog text for ids not named
' here stays at the library default.
Imports DevExpress.Xpf.RichEdit.Localization
Imports DevExpress.Xpf.RichEdit


Namespace [Shared].Localizer
    ''' <summary>
    ''' Localizer subclass whose only change is the string table; all lookup behaviour comes from
    ''' `XpfRichEditLocalizer`.
    ''' </summary>
    Public Class CustomXpfRichEditLocalizer
        Inherits XpfRichEditLocalizer

        ''' <summary>
        ''' Builds the id-to-text table for the rich edit control. To translate another caption, add
        ''' one `AddString` pairing its `RichEditControlStringId` with a resource property of
        ''' matching name.
        ''' </summary>
        Protected Overrides Sub PopulateStringTable()
            ' The base call must run before the overrides, because it loads the default for every
            ' id. The calls below then replace only their own ids; reversing the order would
            ' restore the defaults over the custom text.
            MyBase.PopulateStringTable()
            ' Font dialog: window caption followed by the name, style and size labels.
            Me.AddString(RichEditControlStringId.Caption_FontForm, My.Resources.CustomXpfRichEditLocalizer_Caption_FontForm)
            Me.AddString(RichEditControlStringId.Caption_FontFormNameLabel, My.Resources.CustomXpfRichEditLocalizer_Caption_FontFormNameLabel)
            Me.AddString(RichEditControlStringId.Caption_FontFormStyleLabel, My.Resources.CustomXpfRichEditLocalizer_Caption_FontFormStyleLabel)
            Me.AddString(RichEditControlStringId.Caption_FontFormSizeLabel, My.Resources.CustomXpfRichEditLocalizer_Caption_FontFormSizeLabel)
            ' The four style entries (normal, bold, italic, bold italic) listed in the font style
            ' list box.
            Me.AddString(RichEditControlStringId.Caption_FontFormNormalListBox, My.Resources.CustomXpfRichEditLocalizer_Caption_FontFormNormalListBox)
            Me.AddString(RichEditControlStringId.Caption_FontFormBoldListBox, My.Resources.CustomXpfRichEditLocalizer_Caption_FontFormBoldListBox)
            Me.AddString(RichEditControlStringId.Caption_FontFormItalicListBox, My.Resources.CustomXpfRichEditLocalizer_Caption_FontFormItalicListBox)
            Me.AddString(RichEditControlStringId.Caption_FontFormBoldItalicListBox, My.Resources.CustomXpfRichEditLocalizer_Caption_FontFormBoldItalicListBox)
            ' Labels for text colour, underline style, underline colour and the effects section.
            Me.AddString(RichEditControlStringId.Caption_FontFormForeColorLabel, My.Resources.CustomXpfRichEditLocalizer_Caption_FontFormForeColorLabel)
            Me.AddString(RichEditControlStringId.Caption_FontFormUnderlineLabel, My.Resources.CustomXpfRichEditLocalizer_Caption_FontFormUnderlineLabel)
            Me.AddString(RichEditControlStringId.Caption_FontFormUnderlineColorLabel, My.Resources.CustomXpfRichEditLocalizer_Caption_FontFormUnderlineColorLabel)
            Me.AddString(RichEditControlStringId.Caption_FontFormEffectsLabel, My.Resources.CustomXpfRichEditLocalizer_Caption_FontFormEffectsLabel)
            ' The strike and script choices of the effects section.
            Me.AddString(RichEditControlStringId.Caption_FontFormStrikeNormalRadioButton, My.Resources.CustomXpfRichEditLocalizer_Caption_FontFormStrikeNormalRadioButton)
            Me.AddString(RichEditControlStringId.Caption_FontFormStrikeoutRadioButton, My.Resources.CustomXpfRichEditLocalizer_Caption_FontFormStrikeoutRadioButton)
            Me.AddString(RichEditControlStringId.Caption_FontFormDoubleStrikeoutRadionButton, My.Resources.CustomXpfRichEditLocalizer_Caption_FontFormDoubleStrikeoutRadionButton)
            Me.AddString(RichEditControlStringId.Caption_FontFormSuperscriptRadioButton, My.Resources.CustomXpfRichEditLocalizer_Caption_FontFormSuperscriptRadioButton)
            Me.AddString(RichEditControlStringId.Caption_FontFormSubscriptRadioButton, My.Resources.CustomXpfRichEditLocalizer_Caption_FontFormSubscriptRadioButton)
            ' Check boxes for all caps, hidden text and underlining words only.
            Me.AddString(RichEditControlStringId.Caption_FontFormAllCapsCheckEdit, My.Resources.CustomXpfRichEditLocalizer_Caption_FontFormAllCapsCheckEdit)
            Me.AddString(RichEditControlStringId.Caption_FontFormHiddenCheckEdit, My.Resources.CustomXpfRichEditLocalizer_Caption_FontFormHiddenCheckEdit)
            Me.AddString(RichEditControlStringId.Caption_FontFormUnderlineWordsOnlyCheckEdit, My.Resources.CustomXpfRichEditLocalizer_Caption_FontFormUnderlineWordsOnlyCheckEdit)
            ' Paragraph dialog window caption; the entries after it follow the dialog's layout,
            ' starting with the indents and spacing tab.
            Me.AddString(RichEditControlStringId.Caption_ParagraphForm, My.Resources.CustomXpfRichEditLocalizer_Caption_ParagraphForm)


            Me.AddString(RichEditControlStringId.Caption_ParagraphFormIndentsAndSpacing, My.Resources.CustomXpfRichEditLocalizer_Caption_ParagraphFormIndentsAndSpacing)

            ' General section labels: alignment and outline level.
            Me.AddString(RichEditControlStringId.Caption_ParagraphFormGeneralLabel, My.Resources.CustomXpfRichEditLocalizer_Caption_ParagraphFormGeneralLabel)
            Me.AddString(RichEditControlStringId.Caption_ParagraphFormAlignmentLabel, My.Resources.CustomXpfRichEditLocalizer_Caption_ParagraphFormAlignmentLabel)
            Me.AddString(RichEditControlStringId.Caption_ParagraphFormOutlineLevelLabel, My.Resources.CustomXpfRichEditLocalizer_Caption_ParagraphFormOutlineLevelLabel)

            ' Indentation section: its heading, left and right fields, the special-indent choice
            ' and the amount ("by") beside it.
            Me.AddString(RichEditControlStringId.Caption_ParagraphFormIndentationLabel, My.Resources.CustomXpfRichEditLocalizer_Caption_ParagraphFormIndentationLabel)
            Me.AddString(RichEditControlStringId.Caption_ParagraphIndentationLeftLabel, My.Resources.CustomXpfRichEditLocalizer_Caption_ParagraphIndentationLeftLabel)
            Me.AddString(RichEditControlStringId.Caption_ParagraphIndentationRightLabel, My.Resources.CustomXpfRichEditLocalizer_Caption_ParagraphIndentationRightLabel)
            Me.AddString(RichEditControlStringId.Caption_ParagraphIndentationSpecialLabel, My.Resources.CustomXpfRichEditLocalizer_Caption_ParagraphIndentationSpecialLabel)
            Me.AddString(RichEditControlStringId.Caption_ParagraphIndentationByLabel, My.Resources.CustomXpfRichEditLocalizer_Caption_ParagraphIndentationByLabel)

            ' Spacing section: before, after, line spacing and the "at" value, plus the contextual
            ' spacing check box.
            Me.AddString(RichEditControlStringId.Caption_ParagraphFormSpacingLabel, My.Resources.CustomXpfRichEditLocalizer_Caption_ParagraphFormSpacingLabel)
            Me.AddString(RichEditControlStringId.Caption_ParagraphSpacingBeforeLabel, My.Resources.CustomXpfRichEditLocalizer_Caption_ParagraphSpacingBeforeLabel)
            Me.AddString(RichEditControlStringId.Caption_ParagraphSpacingAfterLabel, My.Resources.CustomXpfRichEditLocalizer_Caption_ParagraphSpacingAfterLabel)
            Me.AddString(RichEditControlStringId.Caption_ParagraphSpacingLineSpacingLabel, My.Resources.CustomXpfRichEditLocalizer_Caption_ParagraphSpacingLineSpacingLabel)
            Me.AddString(RichEditControlStringId.Caption_ParagraphSpacingAtLabel, My.Resources.CustomXpfRichEditLocalizer_Caption_ParagraphSpacingAtLabel)
            Me.AddString(RichEditControlStringId.Caption_ParagraphFormContextualSpacingCheckEdit, My.Resources.CustomXpfRichEditLocalizer_Caption_ParagraphFormContextualSpacingCheckEdit)

            ' Line and page breaks tab: its caption, the pagination heading, and the
            ' keep-lines-together and page-break-before options.
            Me.AddString(RichEditControlStringId.Caption_ParagraphFormLineAndPageBreaks, My.Resources.CustomXpfRichEditLocalizer_Caption_ParagraphFormLineAndPageBreaks)
            Me.AddString(RichEditControlStringId.Caption_ParagraphFormPaginationLabel, My.Resources.CustomXpfRichEditLocalizer_Caption_ParagraphFormPaginationLabel)
            Me.AddString(RichEditControlStringId.Caption_ParagraphFormKeepLinesTogetherLabel, My.Resources.CustomXpfRichEditLocalizer_Caption_ParagraphFormKeepLinesTogetherLabel)
            Me.AddString(RichEditControlStringId.Caption_ParagraphFormPageBreakBeforeLabel, My.Resources.CustomXpfRichEditLocalizer_Caption_ParagraphFormPageBreakBeforeLabel)
        End Sub

    End Class
End Namespace
