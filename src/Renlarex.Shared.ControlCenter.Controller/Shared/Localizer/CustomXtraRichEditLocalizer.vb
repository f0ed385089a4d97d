Imports DevExpress.Xpf.RichEdit
Imports DevExpress.XtraRichEdit.Localization
Imports Res = Renlarex.Shared.ControlCenter.Controller.My.Resources.Resources


Namespace [Shared].Localizer

    ''' <summary>
    ''' Adapt XtraRichEditLocalizer
    ''' </summary>
    Public Class CustomXtraRichEditLocalizer
        Inherits DevExpress.XtraRichEdit.Localization.XtraRichEditLocalizer

        ''' <summary>
        ''' Calls the base table first so every ID set below replaces its default caption, while IDs
        ''' not listed here keep the library's own text.
        ''' </summary>
        Protected Overrides Sub PopulateStringTable()

            ' This call must stay first. The AddString calls after it overwrite entries that the
            ' base call has just filled, so moving it below them would bring back the library's
            ' captions for these IDs.
            MyBase.PopulateStringTable()
            ' Context-menu commands: clipboard actions, indent changes and the font and paragraph
            ' dialogs.
            AddString(XtraRichEditStringId.MenuCmd_Paste, Res.CustomXtraRichEditLocalizer_MenuCmd_Paste)
            ' Each Res property is read once here, while the table is being filled. The text
            ' therefore comes from the resource culture in effect at that moment.
            AddString(XtraRichEditStringId.MenuCmd_CutSelection, Res.CustomXtraRichEditLocalizer_MenuCmd_CutSelection)
            AddString(XtraRichEditStringId.MenuCmd_CopySelection, Res.CustomXtraRichEditLocalizer_MenuCmd_CopySelection)
            AddString(XtraRichEditStringId.MenuCmd_IncrementIndent, Res.CustomXtraRichEditLocalizer_MenuCmd_IncrementIndent)
            AddString(XtraRichEditStringId.MenuCmd_DecrementIndent, Res.CustomXtraRichEditLocalizer_MenuCmd_DecrementIndent)
            ' These captions are for the menu entries that open the dialogs. The option captions
            ' inside those dialogs are set by the groups further down.
            AddString(XtraRichEditStringId.MenuCmd_ShowFontForm, Res.CustomXtraRichEditLocalizer_MenuCmd_ShowFontForm)
            AddString(XtraRichEditStringId.MenuCmd_ShowParagraphForm, Res.CustomXtraRichEditLocalizer_MenuCmd_ShowParagraphForm)

            ' First-line indent choices in the paragraph settings.
            AddString(XtraRichEditStringId.Caption_ParagraphFirstLineIndent_None, Res.CustomXtraRichEditLocalizer_Caption_ParagraphFirstLineIndent_None)
            ' Indented moves the first line in from the paragraph's left indent. Hanging leaves
            ' the first line out while the lines after it are indented.
            AddString(XtraRichEditStringId.Caption_ParagraphFirstLineIndent_Indented, Res.CustomXtraRichEditLocalizer_Caption_ParagraphFirstLineIndent_Indented)
            AddString(XtraRichEditStringId.Caption_ParagraphFirstLineIndent_Hanging, Res.CustomXtraRichEditLocalizer_Caption_ParagraphFirstLineIndent_Hanging)

            ' Paragraph alignment captions; all four alignment values get their own resource.
            AddString(XtraRichEditStringId.Caption_ParagraphAlignment_Left, Res.CustomXtraRichEditLocalizer_Caption_ParagraphAlignment_Left)
            ' Entries are keyed by ID, so the order of these calls has no effect on the result.
            AddString(XtraRichEditStringId.Caption_ParagraphAlignment_Right, Res.CustomXtraRichEditLocalizer_Caption_ParagraphAlignment_Right)
            AddString(XtraRichEditStringId.Caption_ParagraphAlignment_Center, Res.CustomXtraRichEditLocalizer_Caption_ParagraphAlignment_Center)
            AddString(XtraRichEditStringId.Caption_ParagraphAlignment_Justify, Res.CustomXtraRichEditLocalizer_Caption_ParagraphAlignment_Justify)

            ' The "no underline" entry and the outline levels: body text plus levels 1 through 9,
            ' each with its own resource.
            AddString(XtraRichEditStringId.Underline_None, Res.CustomXtraRichEditLocalizer_UnderlineNone)
            ' Body text is the level for ordinary paragraphs that carry no outline level.
            AddString(XtraRichEditStringId.Caption_OutlineLevelBody, Res.CustomXtraRichEditLocalizer_Caption_OutlineLevelBody)
            ' Level numbers map one to one onto resource names, so Caption_OutlineLevel3 takes
            ' CustomXtraRichEditLocalizer_Caption_OutlineLevel3. Keep that pattern when adding an
            ' entry.
            AddString(XtraRichEditStringId.Caption_OutlineLevel1, Res.CustomXtraRichEditLocalizer_Caption_OutlineLevel1)
            AddString(XtraRichEditStringId.Caption_OutlineLevel2, Res.CustomXtraRichEditLocalizer_Caption_OutlineLevel2)
            AddString(XtraRichEditStringId.Caption_OutlineLevel3, Res.CustomXtraRichEditLocalizer_Caption_OutlineLevel3)
            AddString(XtraRichEditStringId.Caption_OutlineLevel4, Res.CustomXtraRichEditLocalizer_Caption_OutlineLevel4)
            AddString(XtraRichEditStringId.Caption_OutlineLevel5, Res.CustomXtraRichEditLocalizer_Caption_OutlineLevel5)
            AddString(XtraRichEditStringId.Caption_OutlineLevel6, Res.CustomXtraRichEditLocalizer_Caption_OutlineLevel6)
            AddString(XtraRichEditStringId.Caption_OutlineLevel7, Res.CustomXtraRichEditLocalizer_Caption_OutlineLevel7)
            AddString(XtraRichEditStringId.Caption_OutlineLevel8, Res.CustomXtraRichEditLocalizer_Caption_OutlineLevel8)
            AddString(XtraRichEditStringId.Caption_OutlineLevel9, Res.CustomXtraRichEditLocalizer_Caption_OutlineLevel9)


            ' Line spacing choices; Sesquialteral is the 1.5-line setting, between Single and
            ' Double.
            AddString(XtraRichEditStringId.Caption_ParagraphLineSpacing_Single, Res.CustomXtraRichEditLocalizer_Caption_ParagraphLineSpacing_Single)
            AddString(XtraRichEditStringId.Caption_ParagraphLineSpacing_Sesquialteral, Res.CustomXtraRichEditLocalizer_Caption_ParagraphLineSpacing_Sesquialteral)
            AddString(XtraRichEditStringId.Caption_ParagraphLineSpacing_Double, Res.CustomXtraRichEditLocalizer_Caption_ParagraphLineSpacing_Double)
            ' Multiple scales the single-line height by a factor. Exactly fixes the line height,
            ' and AtLeast sets a minimum that taller content can exceed.
            AddString(XtraRichEditStringId.Caption_ParagraphLineSpacing_Multiple, Res.CustomXtraRichEditLocalizer_Caption_ParagraphLineSpacing_Multiple)
            AddString(XtraRichEditStringId.Caption_ParagraphLineSpacing_Exactly, Res.CustomXtraRichEditLocalizer_Caption_ParagraphLineSpacing_Exactly)
            AddString(XtraRichEditStringId.Caption_ParagraphLineSpacing_AtLeast, Res.CustomXtraRichEditLocalizer_Caption_ParagraphLineSpacing_AtLeast)


        End Sub

    End Class

End Namespace
