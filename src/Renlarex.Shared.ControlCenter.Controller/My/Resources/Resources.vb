Option Strict On
Option Explicit On

Imports System
Imports Renlarex.Core.Resources

Namespace My.Resources
''' <summary>
'''  A strongly-typed resource class, for looking up localized strings, etc.
''' </summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Renlarex.Shared.Tools.VsResourceGenerator.SageResourceBuilder", "2.0.0.0"),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
Friend Module Resources

    ''' <summary>
    ''' This stays Nothing until ResourceManagerFactory is first read; after that the same instance
    ''' is reused for every lookup.
    ''' </summary>
    Private _factory As Global.Renlarex.Core.Resources.ResourceManagerFactory
    ''' <summary>
    ''' This is read once, from CurrentCulture, when the module is first touched. The module does
    ''' not read CurrentUICulture here. Later changes to the thread's culture never reach these
    ''' lookups; only an assignment to Culture does. Every property and GetString passes this same
    ''' value both to the factory and to ResourceManager.GetString.
    ''' </summary>
    Private _resourceCulture As Global.System.Globalization.CultureInfo = Global.System.Globalization.CultureInfo.CurrentCulture

    '''<summary>
    '''  Overrides the current thread's CurrentUICulture property for all
    '''  resource lookups using this strongly typed resource class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend Property Culture() As Global.System.Globalization.CultureInfo
        Get
            ' This returns the culture fixed at module start-up or the last value assigned. It
            ' does not reflect the thread's current culture.
            Return _resourceCulture
        End Get
        Set
            ' The value is not validated here. It replaces the culture for every later lookup in
            ' the whole module. Because this is a module field, the change applies to all threads
            ' at once.
            _resourceCulture = value
        End Set
    End Property

    ''' <summary>
    '''  Returns the resource manager factory.
    ''' </summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend ReadOnly Property ResourceManagerFactory() As Global.Renlarex.Core.Resources.ResourceManagerFactory
        Get
            ' The factory is built on first access and then reused. All named properties,
            ' GetString and the Format functions reach it through here.
            If ReferenceEquals(_factory, Nothing) Then
                ' The base name is a literal and must match the name of the embedded resources in
                ' this assembly. It is not derived from this module's own namespace or name, so
                ' moving or renaming the module does not change where entries are read from.
                _factory = New Global.Renlarex.Core.Resources.ResourceManagerFactory("Renlarex.Shared.ControlCenter.Controller.Resources", GetType(Resources).Assembly)
            End If
            ' Every caller gets the same factory; only the culture passed to it varies.
            Return _factory
        End Get
    End Property

    ''' <summary>
    '''  Returns the cached ResourceManager instance used by this class.
    ''' </summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            ' The module keeps no manager of its own. It asks the factory on every access with the
            ' current _resourceCulture, so an assignment to Culture is seen by the very next
            ' lookup.
            Return ResourceManagerFactory.GetResourceManager(_resourceCulture)
        End Get
    End Property

#Region "Properties"

    ''' <summary>
    ''' Every property below follows one pattern. The literal key equals the property name, and it
    ''' is read through the current Culture on every call, so nothing is held here and a Culture
    ''' change shows at once. The literal is not checked against the resource file at compile time,
    ''' so a misspelt or renamed key only shows up at run time.
    ''' </summary>
    Friend ReadOnly Property Accept() As String
        Get
            ' Key and culture must stay paired with the property name. A property renamed without
            ' its key still reads the old entry.
            Return ResourceManager.GetString("Accept", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Add and AddAndClose are separate keys, so their wording is kept in step only by the resource
    ''' file; neither property is derived from the other.
    ''' </summary>
    Friend ReadOnly Property Add() As String
        Get
            Return ResourceManager.GetString("Add", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This is a whole entry of its own rather than Add joined with Close; nothing in this module
    ''' builds a string out of two keys.
    ''' </summary>
    Friend ReadOnly Property AddAndClose() As String
        Get
            Return ResourceManager.GetString("AddAndClose", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The literal key keeps exactly this spelling, so the resource entry must be spelt the same
    ''' way; renaming either the property key or the entry alone makes the lookup miss.
    ''' </summary>
    Friend ReadOnly Property AllwaysWatermarkValue() As String
        Get
            Return ResourceManager.GetString("AllwaysWatermarkValue", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' No Format function reads this text, so any braces in the entry reach the caller unchanged
    ''' instead of being treated as format items.
    ''' </summary>
    Friend ReadOnly Property AndWord() As String
        Get
            Return ResourceManager.GetString("AndWord", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Apply, ApplyFilter and CustomEditorLocalizer_Apply are three distinct keys, so each can hold
    ''' different wording within the same culture.
    ''' </summary>
    Friend ReadOnly Property Apply() As String
        Get
            Return ResourceManager.GetString("Apply", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Nothing is cached between calls, so two reads of ApplyFilter on either side of a Culture
    ''' assignment can return texts from two cultures.
    ''' </summary>
    Friend ReadOnly Property ApplyFilter() As String
        Get
            Return ResourceManager.GetString("ApplyFilter", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Auskunft and ListTypeAuskunftDescription are separate entries; the key is used as written
    ''' and is not built from any other name.
    ''' </summary>
    Friend ReadOnly Property Auskunft() As String
        Get
            Return ResourceManager.GetString("Auskunft", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Auswahl and ListTypeAuswahlDescription are looked up independently, so changing one entry
    ''' leaves the other as it was.
    ''' </summary>
    Friend ReadOnly Property Auswahl() As String
        Get
            Return ResourceManager.GetString("Auswahl", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' If no resource set holds this key, the standard ResourceManager returns Nothing, so a caller
    ''' that concatenates or measures this text has to allow for that.
    ''' </summary>
    Friend ReadOnly Property AutoRefresh() As String
        Get
            Return ResourceManager.GetString("AutoRefresh", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' When Culture names a specific culture whose resources lack this entry, the standard
    ''' ResourceManager looks in the parent culture and then in the neutral resources before it
    ''' gives Nothing.
    ''' </summary>
    Friend ReadOnly Property Available() As String
        Get
            Return ResourceManager.GetString("Available", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The entry is returned exactly as stored, leading or trailing spaces included; no trimming or
    ''' formatting happens here.
    ''' </summary>
    Friend ReadOnly Property Back() As String
        Get
            Return ResourceManager.GetString("Back", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Bis and Von are separate keys and nothing here joins them, so any text built from both is
    ''' put together by the caller.
    ''' </summary>
    Friend ReadOnly Property Bis() As String
        Get
            Return ResourceManager.GetString("Bis", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' BottomMarginTitle, LeftMarginTitle, RightMarginTitle and TopMarginTitle are four independent
    ''' keys; each needs its own entry, since no lookup is shared among them.
    ''' </summary>
    Friend ReadOnly Property BottomMarginTitle() As String
        Get
            Return ResourceManager.GetString("BottomMarginTitle", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Whatever characters the entry holds, even a single symbol or only whitespace, come back
    ''' unchanged.
    ''' </summary>
    Friend ReadOnly Property Bullet() As String
        Get
            Return ResourceManager.GetString("Bullet", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This is the template for BusyTryLaterFormat, which supplies one argument, so the text may
    ''' use only {0}.
    ''' </summary>
    Friend ReadOnly Property BusyTryLater() As String
        Get
            ' Read through this property, the {0} placeholder stays in the text as written; only
            ' BusyTryLaterFormat replaces it.
            Return ResourceManager.GetString("BusyTryLater", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Like every plain property here, this goes through the ResourceManager property, which asks
    ''' the factory for a manager again on each read.
    ''' </summary>
    Friend ReadOnly Property ButtonDefinitionTitle() As String
        Get
            Return ResourceManager.GetString("ButtonDefinitionTitle", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Cancel and CustomEditorLocalizer_Cancel are different keys, so the two may differ in wording
    ''' within one culture.
    ''' </summary>
    Friend ReadOnly Property Cancel() As String
        Get
            Return ResourceManager.GetString("Cancel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' CancelChangesInfo, CancelChangesQuestion and CancelConfigurationChangesQuestion are read
    ''' independently; none is composed from another.
    ''' </summary>
    Friend ReadOnly Property CancelChangesInfo() As String
        Get
            Return ResourceManager.GetString("CancelChangesInfo", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' No Format function uses this text, so a placeholder such as {0} in the entry would be shown
    ''' literally.
    ''' </summary>
    Friend ReadOnly Property CancelChangesQuestion() As String
        Get
            Return ResourceManager.GetString("CancelChangesQuestion", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This key differs from CloseConfigurationChangesQuestion only in its first word; each is its
    ''' own entry, and editing one does not touch the other.
    ''' </summary>
    Friend ReadOnly Property CancelConfigurationChangesQuestion() As String
        Get
            Return ResourceManager.GetString("CancelConfigurationChangesQuestion", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' CannotSelectAll, SelectAll and CustomEditorLocalizer_SelectAll are three separate keys, each
    ''' read on its own.
    ''' </summary>
    Friend ReadOnly Property CannotSelectAll() As String
        Get
            Return ResourceManager.GetString("CannotSelectAll", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Unlike Caption_MoveNodes, this entry has no Format function, so any placeholder in its text
    ''' is returned unfilled.
    ''' </summary>
    Friend ReadOnly Property Caption_DropNodes() As String
        Get
            Return ResourceManager.GetString("Caption_DropNodes", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This is the template for Caption_MoveNodesFormat, which supplies two arguments, {0} and {1}.
    ''' </summary>
    Friend ReadOnly Property Caption_MoveNodes() As String
        Get
            ' Read directly, {0} and {1} stay in the text literally; Caption_MoveNodesFormat is
            ' the member that fills them.
            Return ResourceManager.GetString("Caption_MoveNodes", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ChartBubble and the other Chart entries below are separate keys that nothing enumerates, so
    ''' a new chart text needs both a resource entry and a new property.
    ''' </summary>
    Friend ReadOnly Property ChartBubble() As String
        Get
            Return ResourceManager.GetString("ChartBubble", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The key is the full literal name; no prefix is stripped or added, so the entry must be named
    ''' ChartDoughnut exactly.
    ''' </summary>
    Friend ReadOnly Property ChartDoughnut() As String
        Get
            Return ResourceManager.GetString("ChartDoughnut", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ChartFilterInfo has no Format function, so the entry is returned as stored, braces included.
    ''' </summary>
    Friend ReadOnly Property ChartFilterInfo() As String
        Get
            Return ResourceManager.GetString("ChartFilterInfo", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Each chart text is fetched on demand; nothing here relates it to ChartType or to any chart
    ''' setting.
    ''' </summary>
    Friend ReadOnly Property ChartFunnel() As String
        Get
            Return ResourceManager.GetString("ChartFunnel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ChartHorizontalBar and ChartHorizontalStackedBar are distinct keys, so one entry missing
    ''' does not affect the other.
    ''' </summary>
    Friend ReadOnly Property ChartHorizontalBar() As String
        Get
            Return ResourceManager.GetString("ChartHorizontalBar", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' If this entry is missing from every resource set, the standard ResourceManager gives Nothing
    ''' rather than falling back to a sibling key such as ChartHorizontalBar.
    ''' </summary>
    Friend ReadOnly Property ChartHorizontalStackedBar() As String
        Get
            Return ResourceManager.GetString("ChartHorizontalStackedBar", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ChartLine and ChartStackedLine are separate entries read independently.
    ''' </summary>
    Friend ReadOnly Property ChartLine() As String
        Get
            Return ResourceManager.GetString("ChartLine", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The text is returned unformatted; a caller that needs extra wording adds it outside this
    ''' module.
    ''' </summary>
    Friend ReadOnly Property ChartPie() As String
        Get
            Return ResourceManager.GetString("ChartPie", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Like the other chart keys, this one is matched by its full name and by the current Culture
    ''' only.
    ''' </summary>
    Friend ReadOnly Property ChartPyramid() As String
        Get
            Return ResourceManager.GetString("ChartPyramid", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ChartStackedLine is looked up by its full name; it does not reuse the ChartLine entry.
    ''' </summary>
    Friend ReadOnly Property ChartStackedLine() As String
        Get
            Return ResourceManager.GetString("ChartStackedLine", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ChartType is a plain text entry; it is not an enumeration and holds no value beyond the
    ''' string returned.
    ''' </summary>
    Friend ReadOnly Property ChartType() As String
        Get
            Return ResourceManager.GetString("ChartType", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ChartVerticalBar and ChartVerticalStackedBar are two separate entries, like their horizontal
    ''' counterparts above.
    ''' </summary>
    Friend ReadOnly Property ChartVerticalBar() As String
        Get
            Return ResourceManager.GetString("ChartVerticalBar", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This is the last chart key; the order of properties in this module has no effect on lookups.
    ''' </summary>
    Friend ReadOnly Property ChartVerticalStackedBar() As String
        Get
            Return ResourceManager.GetString("ChartVerticalStackedBar", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ChooseColumns, HideChooseColumns and ShowChooseColumns are three separate keys; nothing
    ''' switches between them here.
    ''' </summary>
    Friend ReadOnly Property ChooseColumns() As String
        Get
            Return ResourceManager.GetString("ChooseColumns", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ClipboardCopy, ClipboardCut and ClipboardPaste are only display texts; this module performs
    ''' no clipboard operation.
    ''' </summary>
    Friend ReadOnly Property ClipboardCopy() As String
        Get
            Return ResourceManager.GetString("ClipboardCopy", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The key is read as written, so a resource file must use exactly ClipboardCut for this entry.
    ''' </summary>
    Friend ReadOnly Property ClipboardCut() As String
        Get
            Return ResourceManager.GetString("ClipboardCut", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ClipboardPaste and CustomXtraRichEditLocalizer_MenuCmd_Paste are different keys and may hold
    ''' different wording.
    ''' </summary>
    Friend ReadOnly Property ClipboardPaste() As String
        Get
            Return ResourceManager.GetString("ClipboardPaste", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Close is a plain string property; any other member named Close elsewhere is unrelated to
    ''' this lookup.
    ''' </summary>
    Friend ReadOnly Property Close() As String
        Get
            Return ResourceManager.GetString("Close", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Like CancelConfigurationChangesQuestion, this entry has no Format function and is returned
    ''' exactly as stored.
    ''' </summary>
    Friend ReadOnly Property CloseConfigurationChangesQuestion() As String
        Get
            Return ResourceManager.GetString("CloseConfigurationChangesQuestion", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Columns and ColumnsConfiguratorInfo are independent entries; the second is not built from
    ''' the first.
    ''' </summary>
    Friend ReadOnly Property Columns() As String
        Get
            Return ResourceManager.GetString("Columns", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The entry is returned whole, so any line breaks it holds reach the caller unchanged.
    ''' </summary>
    Friend ReadOnly Property ColumnsConfiguratorInfo() As String
        Get
            Return ResourceManager.GetString("ColumnsConfiguratorInfo", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ConcurrencyErrorQuestion and ConcurrencyErrorYes are separate keys; nothing here pairs them.
    ''' </summary>
    Friend ReadOnly Property ConcurrencyErrorQuestion() As String
        Get
            Return ResourceManager.GetString("ConcurrencyErrorQuestion", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This is its own entry and does not reuse the general Yes key, so the two can be worded
    ''' differently.
    ''' </summary>
    Friend ReadOnly Property ConcurrencyErrorYes() As String
        Get
            Return ResourceManager.GetString("ConcurrencyErrorYes", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ConfigGridButtonTooltip and ConfigWindowButtonTooltip are looked up independently by their
    ''' full names.
    ''' </summary>
    Friend ReadOnly Property ConfigGridButtonTooltip() As String
        Get
            Return ResourceManager.GetString("ConfigGridButtonTooltip", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Configuration is matched only by its own name and the current Culture; no other key is
    ''' consulted.
    ''' </summary>
    Friend ReadOnly Property Configuration() As String
        Get
            Return ResourceManager.GetString("Configuration", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' If Culture is changed between reading this tooltip and a sibling tooltip, the two can come
    ''' from different cultures.
    ''' </summary>
    Friend ReadOnly Property ConfigWindowButtonTooltip() As String
        Get
            Return ResourceManager.GetString("ConfigWindowButtonTooltip", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The three ControlBox tooltip keys are separate entries; none has a Format function.
    ''' </summary>
    Friend ReadOnly Property ControlBoxCloseButtonTooltip() As String
        Get
            Return ResourceManager.GetString("ControlBoxCloseButtonTooltip", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored; a missing entry gives Nothing with the standard ResourceManager, not an
    ''' empty string.
    ''' </summary>
    Friend ReadOnly Property ControlBoxMaximizeButtonTooltip() As String
        Get
            Return ResourceManager.GetString("ControlBoxMaximizeButtonTooltip", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Like its Close and Maximize siblings, this key must match the resource entry exactly.
    ''' </summary>
    Friend ReadOnly Property ControlBoxMinimizeButtonTooltip() As String
        Get
            Return ResourceManager.GetString("ControlBoxMinimizeButtonTooltip", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ControlCenterConfigurationTitle and ControlCenterPropertyTitle are separate entries read on
    ''' each call.
    ''' </summary>
    Friend ReadOnly Property ControlCenterConfigurationTitle() As String
        Get
            Return ResourceManager.GetString("ControlCenterConfigurationTitle", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This entry has no Format function, so any placeholder it contains is returned unfilled.
    ''' </summary>
    Friend ReadOnly Property ControlCenterExceptionErrorBase() As String
        Get
            Return ResourceManager.GetString("ControlCenterExceptionErrorBase", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The key is the literal name ControlCenterLinks; renaming the property does not rename the
    ''' key.
    ''' </summary>
    Friend ReadOnly Property ControlCenterLinks() As String
        Get
            Return ResourceManager.GetString("ControlCenterLinks", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Each read goes back to the resource manager; the module keeps no copy of this title.
    ''' </summary>
    Friend ReadOnly Property ControlCenterPropertyTitle() As String
        Get
            Return ResourceManager.GetString("ControlCenterPropertyTitle", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Read directly, this text keeps its {0} and {1} placeholders; ConversionErrorBaseFormat fills
    ''' them with two arguments.
    ''' </summary>
    Friend ReadOnly Property ConversionErrorBase() As String
        Get
            Return ResourceManager.GetString("ConversionErrorBase", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This is the template for ConversionErrorInvalidDataTypeFormat, which passes one argument, so
    ''' the text may use only {0}.
    ''' </summary>
    Friend ReadOnly Property ConversionErrorInvalidDataType() As String
        Get
            Return ResourceManager.GetString("ConversionErrorInvalidDataType", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' CopiesTitle is a plain entry with no Format function, returned as stored.
    ''' </summary>
    Friend ReadOnly Property CopiesTitle() As String
        Get
            Return ResourceManager.GetString("CopiesTitle", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Copy, ClipboardCopy and DoNotCopy are three distinct keys; none is derived from another.
    ''' </summary>
    Friend ReadOnly Property Copy() As String
        Get
            Return ResourceManager.GetString("Copy", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' CopyMessageToClipboard and CopyToClipboard are separate entries that may differ in wording.
    ''' </summary>
    Friend ReadOnly Property CopyMessageToClipboard() As String
        Get
            Return ResourceManager.GetString("CopyMessageToClipboard", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' CopyRecordFrom and CopyRecordTo are independent keys; nothing here joins them into one text.
    ''' </summary>
    Friend ReadOnly Property CopyRecordFrom() As String
        Get
            Return ResourceManager.GetString("CopyRecordFrom", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned unformatted, so any text that combines it with CopyRecordFrom is built by the
    ''' caller.
    ''' </summary>
    Friend ReadOnly Property CopyRecordTo() As String
        Get
            Return ResourceManager.GetString("CopyRecordTo", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This is only a display text; no clipboard access happens in this module.
    ''' </summary>
    Friend ReadOnly Property CopyToClipboard() As String
        Get
            Return ResourceManager.GetString("CopyToClipboard", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' CreateFilter and FilterCreateLabel are separate keys and may hold different wording.
    ''' </summary>
    Friend ReadOnly Property CreateFilter() As String
        Get
            Return ResourceManager.GetString("CreateFilter", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' CriticalZone has no Format function, so braces in the entry are returned as plain
    ''' characters.
    ''' </summary>
    Friend ReadOnly Property CriticalZone() As String
        Get
            Return ResourceManager.GetString("CriticalZone", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' CsvExport, ExportToCsv, ToCsv and ToCSVShort are four separate keys, each read on its own.
    ''' </summary>
    Friend ReadOnly Property CsvExport() As String
        Get
            Return ResourceManager.GetString("CsvExport", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The entry is returned as stored; if a caller uses it as a file dialog filter, its layout is
    ''' up to the resource text, not this module.
    ''' </summary>
    Friend ReadOnly Property CsvFiles() As String
        Get
            Return ResourceManager.GetString("CsvFiles", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' CurrentPage has no Format function, so any page number shown with it is added by the caller.
    ''' </summary>
    Friend ReadOnly Property CurrentPage() As String
        Get
            Return ResourceManager.GetString("CurrentPage", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The CustomDockingLocalizer_ prefix is part of the key itself; no grouping or prefix
    ''' stripping happens, so each of these entries is looked up by its full name.
    ''' </summary>
    Friend ReadOnly Property CustomDockingLocalizer_ControlButtonExpand() As String
        Get
            Return ResourceManager.GetString("CustomDockingLocalizer_ControlButtonExpand", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ScrollNext and ScrollPrev are separate entries; one missing does not affect the other.
    ''' </summary>
    Friend ReadOnly Property CustomDockingLocalizer_ControlButtonScrollNext() As String
        Get
            Return ResourceManager.GetString("CustomDockingLocalizer_ControlButtonScrollNext", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored; with the standard ResourceManager a missing entry gives Nothing.
    ''' </summary>
    Friend ReadOnly Property CustomDockingLocalizer_ControlButtonScrollPrev() As String
        Get
            Return ResourceManager.GetString("CustomDockingLocalizer_ControlButtonScrollPrev", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The DefaultEmptySpaceContent, DefaultLabelContent, DefaultSeparatorContent and
    ''' DefaultSplitterContent keys are four independent lookups.
    ''' </summary>
    Friend ReadOnly Property CustomDockingLocalizer_DefaultEmptySpaceContent() As String
        Get
            Return ResourceManager.GetString("CustomDockingLocalizer_DefaultEmptySpaceContent", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' An entry that is present but empty comes back as an empty string, which differs from Nothing
    ''' for a missing key.
    ''' </summary>
    Friend ReadOnly Property CustomDockingLocalizer_DefaultLabelContent() As String
        Get
            Return ResourceManager.GetString("CustomDockingLocalizer_DefaultLabelContent", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' No Format function reads this text, so it is returned exactly, braces included.
    ''' </summary>
    Friend ReadOnly Property CustomDockingLocalizer_DefaultSeparatorContent() As String
        Get
            Return ResourceManager.GetString("CustomDockingLocalizer_DefaultSeparatorContent", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Like the other Default…Content keys, this is matched by its full literal name.
    ''' </summary>
    Friend ReadOnly Property CustomDockingLocalizer_DefaultSplitterContent() As String
        Get
            Return ResourceManager.GetString("CustomDockingLocalizer_DefaultSplitterContent", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' MenuItemBottom, MenuItemLeft, MenuItemRight and MenuItemTop are four separate keys with no
    ''' shared lookup.
    ''' </summary>
    Friend ReadOnly Property CustomDockingLocalizer_MenuItemBottom() As String
        Get
            Return ResourceManager.GetString("CustomDockingLocalizer_MenuItemBottom", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The key keeps the full CustomDockingLocalizer_ prefix, so a resource entry without the
    ''' prefix would not be found.
    ''' </summary>
    Friend ReadOnly Property CustomDockingLocalizer_MenuItemCaptionLocation() As String
        Get
            Return ResourceManager.GetString("CustomDockingLocalizer_MenuItemCaptionLocation", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Each call reads the current Culture again, so this menu text follows the latest Culture
    ''' assignment.
    ''' </summary>
    Friend ReadOnly Property CustomDockingLocalizer_MenuItemEndCustomization() As String
        Get
            Return ResourceManager.GetString("CustomDockingLocalizer_MenuItemEndCustomization", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' MenuItemExpandGroup and MenuItemGroupItems are independent entries.
    ''' </summary>
    Friend ReadOnly Property CustomDockingLocalizer_MenuItemExpandGroup() As String
        Get
            Return ResourceManager.GetString("CustomDockingLocalizer_MenuItemExpandGroup", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored; nothing here counts or inserts group items into the text.
    ''' </summary>
    Friend ReadOnly Property CustomDockingLocalizer_MenuItemGroupItems() As String
        Get
            Return ResourceManager.GetString("CustomDockingLocalizer_MenuItemGroupItems", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' MenuItemGroupOrientation is separate from MenuItemHorizontal and MenuItemVertical; no text
    ''' is combined.
    ''' </summary>
    Friend ReadOnly Property CustomDockingLocalizer_MenuItemGroupOrientation() As String
        Get
            Return ResourceManager.GetString("CustomDockingLocalizer_MenuItemGroupOrientation", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' MenuItemHideCustomizationWindow and MenuItemEndCustomization are two entries read
    ''' independently.
    ''' </summary>
    Friend ReadOnly Property CustomDockingLocalizer_MenuItemHideCustomizationWindow() As String
        Get
            Return ResourceManager.GetString("CustomDockingLocalizer_MenuItemHideCustomizationWindow", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' MenuItemHideItem and MenuItemRestoreItem are separate keys; neither is derived from the
    ''' other.
    ''' </summary>
    Friend ReadOnly Property CustomDockingLocalizer_MenuItemHideItem() As String
        Get
            Return ResourceManager.GetString("CustomDockingLocalizer_MenuItemHideItem", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The orientation texts are plain strings; no orientation value is attached to them.
    ''' </summary>
    Friend ReadOnly Property CustomDockingLocalizer_MenuItemHorizontal() As String
        Get
            Return ResourceManager.GetString("CustomDockingLocalizer_MenuItemHorizontal", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Like MenuItemRight, this key is matched by its full name and the current Culture only.
    ''' </summary>
    Friend ReadOnly Property CustomDockingLocalizer_MenuItemLeft() As String
        Get
            Return ResourceManager.GetString("CustomDockingLocalizer_MenuItemLeft", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' MenuItemRename has no Format function, so any placeholder in its text stays literal.
    ''' </summary>
    Friend ReadOnly Property CustomDockingLocalizer_MenuItemRename() As String
        Get
            Return ResourceManager.GetString("CustomDockingLocalizer_MenuItemRename", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This restore text is independent of MenuItemRestoreTitel, which is a different key.
    ''' </summary>
    Friend ReadOnly Property CustomDockingLocalizer_MenuItemRestoreItem() As String
        Get
            Return ResourceManager.GetString("CustomDockingLocalizer_MenuItemRestoreItem", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' A missing entry gives Nothing with the standard ResourceManager; no fallback to MenuItemLeft
    ''' or any sibling key happens.
    ''' </summary>
    Friend ReadOnly Property CustomDockingLocalizer_MenuItemRight() As String
        Get
            Return ResourceManager.GetString("CustomDockingLocalizer_MenuItemRight", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' MenuItemShowCaption and MenuItemShowControl are distinct entries read on their own.
    ''' </summary>
    Friend ReadOnly Property CustomDockingLocalizer_MenuItemShowCaption() As String
        Get
            Return ResourceManager.GetString("CustomDockingLocalizer_MenuItemShowCaption", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The text is returned unchanged; callers add any keyboard hints themselves.
    ''' </summary>
    Friend ReadOnly Property CustomDockingLocalizer_MenuItemShowControl() As String
        Get
            Return ResourceManager.GetString("CustomDockingLocalizer_MenuItemShowControl", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' MenuItemStyle is a plain text key and carries no style value.
    ''' </summary>
    Friend ReadOnly Property CustomDockingLocalizer_MenuItemStyle() As String
        Get
            Return ResourceManager.GetString("CustomDockingLocalizer_MenuItemStyle", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' One of the four position keys, looked up independently of the others.
    ''' </summary>
    Friend ReadOnly Property CustomDockingLocalizer_MenuItemTop() As String
        Get
            Return ResourceManager.GetString("CustomDockingLocalizer_MenuItemTop", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' MenuItemUngroup and CustomGridControlLocalizer_MenuColumnUnGroup are different keys that
    ''' differ in case as well as prefix.
    ''' </summary>
    Friend ReadOnly Property CustomDockingLocalizer_MenuItemUngroup() As String
        Get
            Return ResourceManager.GetString("CustomDockingLocalizer_MenuItemUngroup", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' MenuItemVertical mirrors MenuItemHorizontal as a separate entry.
    ''' </summary>
    Friend ReadOnly Property CustomDockingLocalizer_MenuItemVertical() As String
        Get
            Return ResourceManager.GetString("CustomDockingLocalizer_MenuItemVertical", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' NewGroupCaption has no Format function, so no counter or name is inserted into it here.
    ''' </summary>
    Friend ReadOnly Property CustomDockingLocalizer_NewGroupCaption() As String
        Get
            Return ResourceManager.GetString("CustomDockingLocalizer_NewGroupCaption", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' TitleCustomizationForm, TitleHiddenItemsList and TitleLayoutTreeView are three independent
    ''' title keys.
    ''' </summary>
    Friend ReadOnly Property CustomDockingLocalizer_TitleCustomizationForm() As String
        Get
            Return ResourceManager.GetString("CustomDockingLocalizer_TitleCustomizationForm", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored; the entry decides its own capitalization and punctuation.
    ''' </summary>
    Friend ReadOnly Property CustomDockingLocalizer_TitleHiddenItemsList() As String
        Get
            Return ResourceManager.GetString("CustomDockingLocalizer_TitleHiddenItemsList", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This is the last CustomDockingLocalizer_ key; each one needs its own property because none
    ''' are looked up by pattern.
    ''' </summary>
    Friend ReadOnly Property CustomDockingLocalizer_TitleLayoutTreeView() As String
        Get
            Return ResourceManager.GetString("CustomDockingLocalizer_TitleLayoutTreeView", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The CustomEditorLocalizer_ keys form a second prefixed family; as with the docking keys, the
    ''' prefix is part of each literal key.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_Apply() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_Apply", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This Cancel text and the plain Cancel key are separate, so their wording can differ.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_Cancel() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_Cancel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' CustomEditorLocalizer_Clear is read alone; nothing here clears any value.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_Clear() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_Clear", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The ColorEdit_ segment is part of the literal key, so the resource entry must include it.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_ColorEdit_AutomaticButtonCaption() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_ColorEdit_AutomaticButtonCaption", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Each color name below is its own key; the property returns a display text only and carries
    ''' no color value.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_ColorEdit_DefaultColors_Blue() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_ColorEdit_DefaultColors_Blue", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' DarkBlue and Blue are separate entries; no lighter or darker variant is derived from
    ''' another.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_ColorEdit_DefaultColors_DarkBlue() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_ColorEdit_DefaultColors_DarkBlue", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored, like every color name in this group.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_ColorEdit_DefaultColors_DarkRed() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_ColorEdit_DefaultColors_DarkRed", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Green and LightGreen are distinct keys read independently.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_ColorEdit_DefaultColors_Green() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_ColorEdit_DefaultColors_Green", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' LightBlue is matched by its full name, including the ColorEdit_DefaultColors_ segment.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_ColorEdit_DefaultColors_LightBlue() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_ColorEdit_DefaultColors_LightBlue", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' A missing entry here gives Nothing with the standard ResourceManager, not the name of the
    ''' color.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_ColorEdit_DefaultColors_LightGreen() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_ColorEdit_DefaultColors_LightGreen", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Orange is one of ten default color name keys; nothing enumerates them.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_ColorEdit_DefaultColors_Orange() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_ColorEdit_DefaultColors_Orange", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Purple is looked up on each call with the current Culture.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_ColorEdit_DefaultColors_Purple() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_ColorEdit_DefaultColors_Purple", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Red and DarkRed are two separate entries.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_ColorEdit_DefaultColors_Red() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_ColorEdit_DefaultColors_Red", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Yellow is the last default color key; adding a color needs a new entry and a new property.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_ColorEdit_DefaultColors_Yellow() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_ColorEdit_DefaultColors_Yellow", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' MoreColorsButtonCaption has no Format function, so its text is returned unchanged.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_ColorEdit_MoreColorsButtonCaption() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_ColorEdit_MoreColorsButtonCaption", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' StandardColorsCaption and ThemeColorsCaption are separate keys read independently.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_ColorEdit_StandardColorsCaption() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_ColorEdit_StandardColorsCaption", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored; no theme data is involved in this lookup.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_ColorEdit_ThemeColorsCaption() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_ColorEdit_ThemeColorsCaption", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This text has no Format function, so if it contains a placeholder, that placeholder is
    ''' returned unfilled.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_DisplayFormatHelperWrongDisplayFormatValue() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_DisplayFormatHelperWrongDisplayFormatValue", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The DisplayFormatTextControl keys for DisplayFormatText, Example, Prefix and Suffix are four
    ''' independent entries.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_DisplayFormatTextControlDisplayFormatText() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_DisplayFormatTextControlDisplayFormatText", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Example is a plain entry; no sample value is formatted into it here.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_DisplayFormatTextControlExample() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_DisplayFormatTextControlExample", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Prefix and Suffix are separate keys; nothing joins them around any value in this module.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_DisplayFormatTextControlPrefix() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_DisplayFormatTextControlPrefix", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored, including any spaces the entry holds.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_DisplayFormatTextControlSuffix() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_DisplayFormatTextControlSuffix", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The FilterClause keys below are display texts only; this module builds no filter from them.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterClauseAnyOf() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterClauseAnyOf", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FilterClauseBeginsWith and FilterBeginsWith are different keys and may be worded
    ''' differently.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterClauseBeginsWith() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterClauseBeginsWith", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FilterClauseBetween and FilterClauseBetweenAnd are two separate entries; nothing here places
    ''' values between them.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterClauseBetween() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterClauseBetween", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored, so any text that combines it with FilterClauseBetween is built by the
    ''' caller.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterClauseBetweenAnd() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterClauseBetweenAnd", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FilterClauseContains and FilterClauseDoesNotContain are independent lookups.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterClauseContains() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterClauseContains", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The negated text is its own entry and is not formed by adding a word to
    ''' FilterClauseContains.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterClauseDoesNotContain() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterClauseDoesNotContain", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FilterClauseDoesNotEqual and FilterClauseEquals are separate keys.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterClauseDoesNotEqual() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterClauseDoesNotEqual", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FilterClauseEndsWith is matched by its full literal name.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterClauseEndsWith() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterClauseEndsWith", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' A missing entry gives Nothing with the standard ResourceManager; no sibling clause is used
    ''' instead.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterClauseEquals() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterClauseEquals", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FilterClauseGreater and FilterClauseGreaterOrEqual are distinct keys.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterClauseGreater() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterClauseGreater", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned unformatted; no comparison is made here.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterClauseGreaterOrEqual() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterClauseGreaterOrEqual", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The FilterClauseIs… date texts below are separate entries; none has a Format function.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterClauseIsBeyondThisYear() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterClauseIsBeyondThisYear", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' IsEarlierThisMonth, IsEarlierThisWeek and IsEarlierThisYear are three independent keys.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterClauseIsEarlierThisMonth() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterClauseIsEarlierThisMonth", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Each call reads the entry again with the current Culture.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterClauseIsEarlierThisWeek() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterClauseIsEarlierThisWeek", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored, with no date inserted.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterClauseIsEarlierThisYear() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterClauseIsEarlierThisYear", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' IsLastWeek and IsNextWeek are separate entries, read independently.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterClauseIsLastWeek() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterClauseIsLastWeek", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The IsLaterThis… keys mirror the IsEarlierThis… keys but are their own entries.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterClauseIsLaterThisMonth() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterClauseIsLaterThisMonth", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Matched by its full literal name, prefix included.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterClauseIsLaterThisWeek() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterClauseIsLaterThisWeek", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Like the other IsLaterThis keys, this entry is independent.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterClauseIsLaterThisYear() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterClauseIsLaterThisYear", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' A missing entry gives Nothing with the standard ResourceManager.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterClauseIsNextWeek() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterClauseIsNextWeek", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' IsNotNull and IsNotNullOrEmpty are two separate keys, so they can be worded differently.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterClauseIsNotNull() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterClauseIsNotNull", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The text is returned exactly; no null check on any value happens here.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterClauseIsNotNullOrEmpty() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterClauseIsNotNullOrEmpty", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' IsNull and IsNullOrEmpty are separate entries.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterClauseIsNull() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterClauseIsNull", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This entry is separate from
    ''' CustomEditorLocalizer_FilterCriteriaToStringFunctionIsNullOrEmpty.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterClauseIsNullOrEmpty() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterClauseIsNullOrEmpty", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' IsPriorThisYear and IsEarlierThisYear are distinct keys, each read on its own.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterClauseIsPriorThisYear() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterClauseIsPriorThisYear", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' IsToday, IsTomorrow and IsYesterday are three independent entries.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterClauseIsToday() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterClauseIsToday", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored; no date arithmetic happens in this module.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterClauseIsTomorrow() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterClauseIsTomorrow", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Like its siblings, this is matched by its full literal name.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterClauseIsYesterday() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterClauseIsYesterday", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FilterClauseLess and FilterClauseLessOrEqual are separate keys.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterClauseLess() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterClauseLess", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned unformatted; nothing in this module evaluates a condition.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterClauseLessOrEqual() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterClauseLessOrEqual", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FilterClauseLike and FilterClauseNotLike are separate entries.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterClauseLike() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterClauseLike", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FilterClauseNoneOf mirrors FilterClauseAnyOf as an independent key.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterClauseNoneOf() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterClauseNoneOf", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FilterClauseNotBetween is its own entry, not derived from FilterClauseBetween.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterClauseNotBetween() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterClauseNotBetween", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This key is separate from CustomEditorLocalizer_FilterCriteriaToStringNotLike.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterClauseNotLike() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterClauseNotLike", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The FilterCriteriaToString keys below are plain texts; none is passed through String.Format
    ''' here, so braces would remain literal.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterCriteriaToStringBetween() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterCriteriaToStringBetween", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' BinaryOperatorLike is read by its full name; no operator symbol is added.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterCriteriaToStringBinaryOperatorLike() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterCriteriaToStringBinaryOperatorLike", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The FunctionContains, FunctionEndsWith, FunctionIsNullOrEmpty and FunctionStartsWith keys
    ''' are four independent lookups.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterCriteriaToStringFunctionContains() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterCriteriaToStringFunctionContains", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored, braces included.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterCriteriaToStringFunctionEndsWith() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterCriteriaToStringFunctionEndsWith", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This key differs from FilterClauseIsNullOrEmpty and may hold different wording.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterCriteriaToStringFunctionIsNullOrEmpty() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterCriteriaToStringFunctionIsNullOrEmpty", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FunctionStartsWith is matched by its full literal name.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterCriteriaToStringFunctionStartsWith() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterCriteriaToStringFunctionStartsWith", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' GroupOperatorAnd is separate from CustomEditorLocalizer_FilterGroupAnd and from AndWord.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterCriteriaToStringGroupOperatorAnd() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterCriteriaToStringGroupOperatorAnd", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FilterCriteriaToStringNotLike is independent of FilterClauseNotLike.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterCriteriaToStringNotLike() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterCriteriaToStringNotLike", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' UnaryOperatorNot is a plain entry with no Format function.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterCriteriaToStringUnaryOperatorNot() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterCriteriaToStringUnaryOperatorNot", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FilterDateTimeOperatorMenuCaption is read on each call with the current Culture.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterDateTimeOperatorMenuCaption() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterDateTimeOperatorMenuCaption", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FilterEmptyValueText is returned as stored; an empty entry gives an empty string, not
    ''' Nothing.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterEmptyValueText() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterEmptyValueText", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FilterGroupAddCondition and FilterGroupAddGroup are two separate keys.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterGroupAddCondition() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterGroupAddCondition", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned unformatted; nothing here adds a group.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterGroupAddGroup() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterGroupAddGroup", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The FilterGroupAnd, FilterGroupNotAnd, FilterGroupNotOr and FilterGroupOr keys are four
    ''' independent entries.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterGroupAnd() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterGroupAnd", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FilterGroupClearAll is separate from FilterPanelClearFilter.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterGroupClearAll() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterGroupClearAll", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The negated group text is its own entry, not FilterGroupAnd with a word added.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterGroupNotAnd() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterGroupNotAnd", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FilterGroupNotOr is matched by its full literal name.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterGroupNotOr() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterGroupNotOr", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' A missing entry gives Nothing with the standard ResourceManager.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterGroupOr() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterGroupOr", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FilterGroupRemoveGroup is independent of DeleteGroup.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterGroupRemoveGroup() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterGroupRemoveGroup", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The FilterPanel keys for ClearFilter, DisableFilter, EditFilter and EnableFilter are
    ''' separate lookups.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterPanelClearFilter() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterPanelClearFilter", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FilterPanelDisableFilter and FilterPanelEnableFilter are two entries; no toggle is computed
    ''' here.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterPanelDisableFilter() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterPanelDisableFilter", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This key is separate from the plain EditFilter key.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterPanelEditFilter() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterPanelEditFilter", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored on each call.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterPanelEnableFilter() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterPanelEnableFilter", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The FilterToolTip keys below are independent entries, none with a Format function.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterToolTipElementAdd() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterToolTipElementAdd", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' KeysAdd and KeysRemove are two separate keys.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterToolTipKeysAdd() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterToolTipKeysAdd", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned unformatted; no key names are inserted here.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterToolTipKeysRemove() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterToolTipKeysRemove", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' NodeAdd and NodeRemove are separate entries, like KeysAdd and KeysRemove.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterToolTipNodeAdd() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterToolTipNodeAdd", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Matched by its full literal name, prefix included.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_FilterToolTipNodeRemove() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_FilterToolTipNodeRemove", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' LookUpClose and LookUpSearch are independent keys; the first is separate from the plain
    ''' Close key.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_LookUpClose() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_LookUpClose", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This is separate from the plain Search key.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_LookUpSearch() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_LookUpSearch", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' CustomEditorLocalizer_Of has no Format function, so any page or count text around it is
    ''' assembled by the caller.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_Of() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_Of", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' CustomEditorLocalizer_OK and the plain Ok key differ in case and prefix and are separate
    ''' entries.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_OK() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_OK", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This is separate from the plain Page key and from Page1 to Page5.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_Page() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_Page", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Separate from SelectAll and CannotSelectAll.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_SelectAll() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_SelectAll", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' WaitIndicatorText is returned as stored on each call.
    ''' </summary>
    Friend ReadOnly Property CustomEditorLocalizer_WaitIndicatorText() As String
        Get
            Return ResourceManager.GetString("CustomEditorLocalizer_WaitIndicatorText", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The CustomGridControlLocalizer_ keys form another prefixed family; each is looked up by its
    ''' full literal name.
    ''' </summary>
    Friend ReadOnly Property CustomGridControlLocalizer_ColumnChooserCaption() As String
        Get
            Return ResourceManager.GetString("CustomGridControlLocalizer_ColumnChooserCaption", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' GridGroupPanelText is returned as stored; braces in it stay literal.
    ''' </summary>
    Friend ReadOnly Property CustomGridControlLocalizer_GridGroupPanelText() As String
        Get
            Return ResourceManager.GetString("CustomGridControlLocalizer_GridGroupPanelText", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The GridMenuColumn sort keys are three independent entries.
    ''' </summary>
    Friend ReadOnly Property CustomGridControlLocalizer_GridMenuColumnClearSorting() As String
        Get
            Return ResourceManager.GetString("CustomGridControlLocalizer_GridMenuColumnClearSorting", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' SortAscending and SortDescending are separate keys.
    ''' </summary>
    Friend ReadOnly Property CustomGridControlLocalizer_GridMenuColumnSortAscending() As String
        Get
            Return ResourceManager.GetString("CustomGridControlLocalizer_GridMenuColumnSortAscending", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned unformatted; no sort happens in this module.
    ''' </summary>
    Friend ReadOnly Property CustomGridControlLocalizer_GridMenuColumnSortDescending() As String
        Get
            Return ResourceManager.GetString("CustomGridControlLocalizer_GridMenuColumnSortDescending", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The GridNavigation keys below are independent texts; only GridNavigationRecord has a Format
    ''' function.
    ''' </summary>
    Friend ReadOnly Property CustomGridControlLocalizer_GridNavigationMoveFirstRow() As String
        Get
            Return ResourceManager.GetString("CustomGridControlLocalizer_GridNavigationMoveFirstRow", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' MoveFirstRow and MoveLastRow are separate entries.
    ''' </summary>
    Friend ReadOnly Property CustomGridControlLocalizer_GridNavigationMoveLastRow() As String
        Get
            Return ResourceManager.GetString("CustomGridControlLocalizer_GridNavigationMoveLastRow", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' MoveNextPage and MovePrevPage are two distinct keys.
    ''' </summary>
    Friend ReadOnly Property CustomGridControlLocalizer_GridNavigationMoveNextPage() As String
        Get
            Return ResourceManager.GetString("CustomGridControlLocalizer_GridNavigationMoveNextPage", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' MoveNextRow and MovePrevRow are looked up independently.
    ''' </summary>
    Friend ReadOnly Property CustomGridControlLocalizer_GridNavigationMoveNextRow() As String
        Get
            Return ResourceManager.GetString("CustomGridControlLocalizer_GridNavigationMoveNextRow", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' A missing entry gives Nothing with the standard ResourceManager.
    ''' </summary>
    Friend ReadOnly Property CustomGridControlLocalizer_GridNavigationMovePrevPage() As String
        Get
            Return ResourceManager.GetString("CustomGridControlLocalizer_GridNavigationMovePrevPage", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Matched by its full literal name.
    ''' </summary>
    Friend ReadOnly Property CustomGridControlLocalizer_GridNavigationMovePrevRow() As String
        Get
            Return ResourceManager.GetString("CustomGridControlLocalizer_GridNavigationMovePrevRow", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property CustomGridControlLocalizer_GridNavigationRecord() As String
        Get
            ' Read directly, this text keeps its {0} and {1} placeholders;
            ' CustomGridControlLocalizer_GridNavigationRecordFormat fills them with two arguments.
            Return ResourceManager.GetString("CustomGridControlLocalizer_GridNavigationRecord", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' MenuColumnGroup and MenuColumnUnGroup are separate keys.
    ''' </summary>
    Friend ReadOnly Property CustomGridControlLocalizer_MenuColumnGroup() As String
        Get
            Return ResourceManager.GetString("CustomGridControlLocalizer_MenuColumnGroup", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' MenuColumnGroupSummaryEditor is separate from
    ''' GridControlStringId_GroupSummaryEditorFormCaption.
    ''' </summary>
    Friend ReadOnly Property CustomGridControlLocalizer_MenuColumnGroupSummaryEditor() As String
        Get
            Return ResourceManager.GetString("CustomGridControlLocalizer_MenuColumnGroupSummaryEditor", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This is separate from HideGroupPanel and from GridControlStringId_MenuColumnShowGroupPanel.
    ''' </summary>
    Friend ReadOnly Property CustomGridControlLocalizer_MenuColumnHideGroupPanel() As String
        Get
            Return ResourceManager.GetString("CustomGridControlLocalizer_MenuColumnHideGroupPanel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' MenuColumnShowColumnBandChooser is returned as stored.
    ''' </summary>
    Friend ReadOnly Property CustomGridControlLocalizer_MenuColumnShowColumnBandChooser() As String
        Get
            Return ResourceManager.GetString("CustomGridControlLocalizer_MenuColumnShowColumnBandChooser", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The key spells UnGroup with a capital G; a resource entry spelt differently would not match
    ''' with a case-sensitive manager.
    ''' </summary>
    Friend ReadOnly Property CustomGridControlLocalizer_MenuColumnUnGroup() As String
        Get
            Return ResourceManager.GetString("CustomGridControlLocalizer_MenuColumnUnGroup", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' MenuGroupPanelClearGrouping is independent of the FullCollapse and FullExpand keys.
    ''' </summary>
    Friend ReadOnly Property CustomGridControlLocalizer_MenuGroupPanelClearGrouping() As String
        Get
            Return ResourceManager.GetString("CustomGridControlLocalizer_MenuGroupPanelClearGrouping", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FullCollapse and FullExpand are separate entries.
    ''' </summary>
    Friend ReadOnly Property CustomGridControlLocalizer_MenuGroupPanelFullCollapse() As String
        Get
            Return ResourceManager.GetString("CustomGridControlLocalizer_MenuGroupPanelFullCollapse", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This is the last CustomGridControlLocalizer_ key; nothing enumerates the family.
    ''' </summary>
    Friend ReadOnly Property CustomGridControlLocalizer_MenuGroupPanelFullExpand() As String
        Get
            Return ResourceManager.GetString("CustomGridControlLocalizer_MenuGroupPanelFullExpand", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The CustomXpfRichEditLocalizer_Caption_ keys below are independent entries matched by their
    ''' full literal names.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_FontForm() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_FontForm", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Each font form caption is its own key; none is derived from FontForm.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_FontFormAllCapsCheckEdit() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_FontFormAllCapsCheckEdit", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' BoldItalicListBox, BoldListBox, ItalicListBox and NormalListBox are four separate entries.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_FontFormBoldItalicListBox() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_FontFormBoldItalicListBox", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored; no font style is applied here.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_FontFormBoldListBox() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_FontFormBoldListBox", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The literal key keeps exactly this spelling, so the resource entry must be spelt the same
    ''' way for the lookup to succeed.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_FontFormDoubleStrikeoutRadionButton() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_FontFormDoubleStrikeoutRadionButton", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FontFormEffectsLabel is read on each call with the current Culture.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_FontFormEffectsLabel() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_FontFormEffectsLabel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ForeColorLabel and UnderlineColorLabel are separate keys.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_FontFormForeColorLabel() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_FontFormForeColorLabel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FontFormHiddenCheckEdit is returned unformatted.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_FontFormHiddenCheckEdit() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_FontFormHiddenCheckEdit", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' A missing entry gives Nothing with the standard ResourceManager.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_FontFormItalicListBox() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_FontFormItalicListBox", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' NameLabel, SizeLabel and StyleLabel are independent entries.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_FontFormNameLabel() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_FontFormNameLabel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Matched by its full literal name.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_FontFormNormalListBox() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_FontFormNormalListBox", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' SizeLabel carries no size value; only the text is returned.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_FontFormSizeLabel() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_FontFormSizeLabel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' StrikeNormalRadioButton, StrikeoutRadioButton and DoubleStrikeoutRadionButton are three
    ''' separate keys.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_FontFormStrikeNormalRadioButton() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_FontFormStrikeNormalRadioButton", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_FontFormStrikeoutRadioButton() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_FontFormStrikeoutRadioButton", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FontFormStyleLabel is separate from CustomDockingLocalizer_MenuItemStyle.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_FontFormStyleLabel() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_FontFormStyleLabel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' SubscriptRadioButton and SuperscriptRadioButton are separate entries.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_FontFormSubscriptRadioButton() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_FontFormSubscriptRadioButton", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Matched by its full literal name, prefix included.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_FontFormSuperscriptRadioButton() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_FontFormSuperscriptRadioButton", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned unformatted on each call.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_FontFormUnderlineColorLabel() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_FontFormUnderlineColorLabel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' UnderlineLabel and UnderlineWordsOnlyCheckEdit are two independent keys.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_FontFormUnderlineLabel() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_FontFormUnderlineLabel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This key is separate from CustomXtraRichEditLocalizer_UnderlineNone.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_FontFormUnderlineWordsOnlyCheckEdit() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_FontFormUnderlineWordsOnlyCheckEdit", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The ParagraphForm caption keys below are independent entries, none with a Format function.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_ParagraphForm() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_ParagraphForm", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' AlignmentLabel is separate from the ParagraphAlignment_ keys under the other rich edit
    ''' prefix.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_ParagraphFormAlignmentLabel() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_ParagraphFormAlignmentLabel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_ParagraphFormContextualSpacingCheckEdit() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_ParagraphFormContextualSpacingCheckEdit", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' GeneralLabel is separate from the plain General key.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_ParagraphFormGeneralLabel() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_ParagraphFormGeneralLabel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' IndentationLabel is distinct from the ParagraphIndentation… keys that follow.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_ParagraphFormIndentationLabel() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_ParagraphFormIndentationLabel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' IndentsAndSpacing is matched by its full literal name.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_ParagraphFormIndentsAndSpacing() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_ParagraphFormIndentsAndSpacing", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' KeepLinesTogetherLabel is returned unformatted.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_ParagraphFormKeepLinesTogetherLabel() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_ParagraphFormKeepLinesTogetherLabel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' LineAndPageBreaks and PageBreakBeforeLabel are separate keys.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_ParagraphFormLineAndPageBreaks() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_ParagraphFormLineAndPageBreaks", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' OutlineLevelLabel is separate from the numbered OutlineLevel keys.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_ParagraphFormOutlineLevelLabel() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_ParagraphFormOutlineLevelLabel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' A missing entry gives Nothing with the standard ResourceManager.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_ParagraphFormPageBreakBeforeLabel() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_ParagraphFormPageBreakBeforeLabel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' PaginationLabel is read on each call with the current Culture.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_ParagraphFormPaginationLabel() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_ParagraphFormPaginationLabel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' SpacingLabel is separate from the ParagraphSpacing… keys.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_ParagraphFormSpacingLabel() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_ParagraphFormSpacingLabel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The ParagraphIndentation keys for ByLabel, LeftLabel, RightLabel and SpecialLabel are
    ''' independent entries.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_ParagraphIndentationByLabel() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_ParagraphIndentationByLabel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_ParagraphIndentationLeftLabel() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_ParagraphIndentationLeftLabel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Matched by its full literal name.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_ParagraphIndentationRightLabel() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_ParagraphIndentationRightLabel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' SpecialLabel is separate from the ParagraphFirstLineIndent_ keys.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_ParagraphIndentationSpecialLabel() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_ParagraphIndentationSpecialLabel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The ParagraphSpacing keys for AfterLabel, AtLabel, BeforeLabel and LineSpacingLabel are
    ''' independent entries.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_ParagraphSpacingAfterLabel() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_ParagraphSpacingAfterLabel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' AtLabel carries no value; only the text is returned.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_ParagraphSpacingAtLabel() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_ParagraphSpacingAtLabel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned unformatted.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_ParagraphSpacingBeforeLabel() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_ParagraphSpacingBeforeLabel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This is the last CustomXpfRichEditLocalizer_ key.
    ''' </summary>
    Friend ReadOnly Property CustomXpfRichEditLocalizer_Caption_ParagraphSpacingLineSpacingLabel() As String
        Get
            Return ResourceManager.GetString("CustomXpfRichEditLocalizer_Caption_ParagraphSpacingLineSpacingLabel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The numbered OutlineLevel keys are literal names; no property takes a level number, so a
    ''' caller mapping a number to a text chooses among these nine properties and Body itself.
    ''' </summary>
    Friend ReadOnly Property CustomXtraRichEditLocalizer_Caption_OutlineLevel1() As String
        Get
            Return ResourceManager.GetString("CustomXtraRichEditLocalizer_Caption_OutlineLevel1", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Level 2 is its own entry; it is not built from level 1.
    ''' </summary>
    Friend ReadOnly Property CustomXtraRichEditLocalizer_Caption_OutlineLevel2() As String
        Get
            Return ResourceManager.GetString("CustomXtraRichEditLocalizer_Caption_OutlineLevel2", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Matched by its full literal name, digit included.
    ''' </summary>
    Friend ReadOnly Property CustomXtraRichEditLocalizer_Caption_OutlineLevel3() As String
        Get
            Return ResourceManager.GetString("CustomXtraRichEditLocalizer_Caption_OutlineLevel3", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property CustomXtraRichEditLocalizer_Caption_OutlineLevel4() As String
        Get
            Return ResourceManager.GetString("CustomXtraRichEditLocalizer_Caption_OutlineLevel4", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' A missing entry gives Nothing with the standard ResourceManager; no other level is used
    ''' instead.
    ''' </summary>
    Friend ReadOnly Property CustomXtraRichEditLocalizer_Caption_OutlineLevel5() As String
        Get
            Return ResourceManager.GetString("CustomXtraRichEditLocalizer_Caption_OutlineLevel5", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Read on each call with the current Culture.
    ''' </summary>
    Friend ReadOnly Property CustomXtraRichEditLocalizer_Caption_OutlineLevel6() As String
        Get
            Return ResourceManager.GetString("CustomXtraRichEditLocalizer_Caption_OutlineLevel6", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The digit is part of the key, so the entry must be named with the same digit.
    ''' </summary>
    Friend ReadOnly Property CustomXtraRichEditLocalizer_Caption_OutlineLevel7() As String
        Get
            Return ResourceManager.GetString("CustomXtraRichEditLocalizer_Caption_OutlineLevel7", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned unformatted.
    ''' </summary>
    Friend ReadOnly Property CustomXtraRichEditLocalizer_Caption_OutlineLevel8() As String
        Get
            Return ResourceManager.GetString("CustomXtraRichEditLocalizer_Caption_OutlineLevel8", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Level 9 is the highest numbered key in this family.
    ''' </summary>
    Friend ReadOnly Property CustomXtraRichEditLocalizer_Caption_OutlineLevel9() As String
        Get
            Return ResourceManager.GetString("CustomXtraRichEditLocalizer_Caption_OutlineLevel9", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' OutlineLevelBody is a separate entry beside the nine numbered ones.
    ''' </summary>
    Friend ReadOnly Property CustomXtraRichEditLocalizer_Caption_OutlineLevelBody() As String
        Get
            Return ResourceManager.GetString("CustomXtraRichEditLocalizer_Caption_OutlineLevelBody", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The ParagraphAlignment_ keys for Center, Justify, Left and Right are four independent
    ''' entries.
    ''' </summary>
    Friend ReadOnly Property CustomXtraRichEditLocalizer_Caption_ParagraphAlignment_Center() As String
        Get
            Return ResourceManager.GetString("CustomXtraRichEditLocalizer_Caption_ParagraphAlignment_Center", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored; no alignment is applied here.
    ''' </summary>
    Friend ReadOnly Property CustomXtraRichEditLocalizer_Caption_ParagraphAlignment_Justify() As String
        Get
            Return ResourceManager.GetString("CustomXtraRichEditLocalizer_Caption_ParagraphAlignment_Justify", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Separate from CustomDockingLocalizer_MenuItemLeft.
    ''' </summary>
    Friend ReadOnly Property CustomXtraRichEditLocalizer_Caption_ParagraphAlignment_Left() As String
        Get
            Return ResourceManager.GetString("CustomXtraRichEditLocalizer_Caption_ParagraphAlignment_Left", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Separate from CustomDockingLocalizer_MenuItemRight.
    ''' </summary>
    Friend ReadOnly Property CustomXtraRichEditLocalizer_Caption_ParagraphAlignment_Right() As String
        Get
            Return ResourceManager.GetString("CustomXtraRichEditLocalizer_Caption_ParagraphAlignment_Right", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The ParagraphFirstLineIndent_ keys for Hanging, Indented and None are separate entries.
    ''' </summary>
    Friend ReadOnly Property CustomXtraRichEditLocalizer_Caption_ParagraphFirstLineIndent_Hanging() As String
        Get
            Return ResourceManager.GetString("CustomXtraRichEditLocalizer_Caption_ParagraphFirstLineIndent_Hanging", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Matched by its full literal name.
    ''' </summary>
    Friend ReadOnly Property CustomXtraRichEditLocalizer_Caption_ParagraphFirstLineIndent_Indented() As String
        Get
            Return ResourceManager.GetString("CustomXtraRichEditLocalizer_Caption_ParagraphFirstLineIndent_Indented", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property CustomXtraRichEditLocalizer_Caption_ParagraphFirstLineIndent_None() As String
        Get
            Return ResourceManager.GetString("CustomXtraRichEditLocalizer_Caption_ParagraphFirstLineIndent_None", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The ParagraphLineSpacing_ keys below are six independent entries.
    ''' </summary>
    Friend ReadOnly Property CustomXtraRichEditLocalizer_Caption_ParagraphLineSpacing_AtLeast() As String
        Get
            Return ResourceManager.GetString("CustomXtraRichEditLocalizer_Caption_ParagraphLineSpacing_AtLeast", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned unformatted; no spacing value is attached.
    ''' </summary>
    Friend ReadOnly Property CustomXtraRichEditLocalizer_Caption_ParagraphLineSpacing_Double() As String
        Get
            Return ResourceManager.GetString("CustomXtraRichEditLocalizer_Caption_ParagraphLineSpacing_Double", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Matched by its full literal name.
    ''' </summary>
    Friend ReadOnly Property CustomXtraRichEditLocalizer_Caption_ParagraphLineSpacing_Exactly() As String
        Get
            Return ResourceManager.GetString("CustomXtraRichEditLocalizer_Caption_ParagraphLineSpacing_Exactly", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' A missing entry gives Nothing with the standard ResourceManager.
    ''' </summary>
    Friend ReadOnly Property CustomXtraRichEditLocalizer_Caption_ParagraphLineSpacing_Multiple() As String
        Get
            Return ResourceManager.GetString("CustomXtraRichEditLocalizer_Caption_ParagraphLineSpacing_Multiple", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The key is used exactly as written; the entry must have the same name.
    ''' </summary>
    Friend ReadOnly Property CustomXtraRichEditLocalizer_Caption_ParagraphLineSpacing_Sesquialteral() As String
        Get
            Return ResourceManager.GetString("CustomXtraRichEditLocalizer_Caption_ParagraphLineSpacing_Sesquialteral", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Read on each call with the current Culture.
    ''' </summary>
    Friend ReadOnly Property CustomXtraRichEditLocalizer_Caption_ParagraphLineSpacing_Single() As String
        Get
            Return ResourceManager.GetString("CustomXtraRichEditLocalizer_Caption_ParagraphLineSpacing_Single", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The MenuCmd_ keys below are plain texts; no command runs here.
    ''' </summary>
    Friend ReadOnly Property CustomXtraRichEditLocalizer_MenuCmd_CopySelection() As String
        Get
            Return ResourceManager.GetString("CustomXtraRichEditLocalizer_MenuCmd_CopySelection", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' CutSelection is separate from ClipboardCut.
    ''' </summary>
    Friend ReadOnly Property CustomXtraRichEditLocalizer_MenuCmd_CutSelection() As String
        Get
            Return ResourceManager.GetString("CustomXtraRichEditLocalizer_MenuCmd_CutSelection", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' DecrementIndent and IncrementIndent are separate keys.
    ''' </summary>
    Friend ReadOnly Property CustomXtraRichEditLocalizer_MenuCmd_DecrementIndent() As String
        Get
            Return ResourceManager.GetString("CustomXtraRichEditLocalizer_MenuCmd_DecrementIndent", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property CustomXtraRichEditLocalizer_MenuCmd_IncrementIndent() As String
        Get
            Return ResourceManager.GetString("CustomXtraRichEditLocalizer_MenuCmd_IncrementIndent", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Separate from ClipboardPaste.
    ''' </summary>
    Friend ReadOnly Property CustomXtraRichEditLocalizer_MenuCmd_Paste() As String
        Get
            Return ResourceManager.GetString("CustomXtraRichEditLocalizer_MenuCmd_Paste", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ShowFontForm and ShowParagraphForm are independent entries.
    ''' </summary>
    Friend ReadOnly Property CustomXtraRichEditLocalizer_MenuCmd_ShowFontForm() As String
        Get
            Return ResourceManager.GetString("CustomXtraRichEditLocalizer_MenuCmd_ShowFontForm", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Matched by its full literal name.
    ''' </summary>
    Friend ReadOnly Property CustomXtraRichEditLocalizer_MenuCmd_ShowParagraphForm() As String
        Get
            Return ResourceManager.GetString("CustomXtraRichEditLocalizer_MenuCmd_ShowParagraphForm", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' UnderlineNone is returned as stored.
    ''' </summary>
    Friend ReadOnly Property CustomXtraRichEditLocalizer_UnderlineNone() As String
        Get
            Return ResourceManager.GetString("CustomXtraRichEditLocalizer_UnderlineNone", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DataClassFormatErrorBegin() As String
        Get
            ' Read directly, this text keeps its {0} placeholder; DataClassFormatErrorBeginFormat
            ' fills it with one argument.
            Return ResourceManager.GetString("DataClassFormatErrorBegin", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DataClassFormatErrorBothBoundsExist() As String
        Get
            ' This is the template for DataClassFormatErrorBothBoundsExistFormat, which passes two
            ' arguments, {0} and {1}.
            Return ResourceManager.GetString("DataClassFormatErrorBothBoundsExist", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DataClassFormatErrorLowerBoundExists() As String
        Get
            ' This is the template for DataClassFormatErrorLowerBoundExistsFormat, which passes
            ' one argument, so only {0} is available.
            Return ResourceManager.GetString("DataClassFormatErrorLowerBoundExists", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' DataClassFormatErrorOr has no Format function, so it is returned as stored and any joining
    ''' with the other DataClassFormatError texts is done by the caller.
    ''' </summary>
    Friend ReadOnly Property DataClassFormatErrorOr() As String
        Get
            Return ResourceManager.GetString("DataClassFormatErrorOr", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DataClassFormatErrorUpperBoundExists() As String
        Get
            ' This is the template for DataClassFormatErrorUpperBoundExistsFormat, which passes
            ' one argument.
            Return ResourceManager.GetString("DataClassFormatErrorUpperBoundExists", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' DataEditFindInfo is a plain entry, returned unformatted.
    ''' </summary>
    Friend ReadOnly Property DataEditFindInfo() As String
        Get
            Return ResourceManager.GetString("DataEditFindInfo", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' DataFromClipBoard spells ClipBoard with a capital B; the entry must match that spelling for
    ''' a case-sensitive lookup.
    ''' </summary>
    Friend ReadOnly Property DataFromClipBoard() As String
        Get
            Return ResourceManager.GetString("DataFromClipBoard", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DataRowCount() As String
        Get
            ' This is the template for DataRowCountFormat, which passes one argument; read
            ' directly, {0} stays literal.
            Return ResourceManager.GetString("DataRowCount", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Datensatz is matched by its literal name only.
    ''' </summary>
    Friend ReadOnly Property Datensatz() As String
        Get
            Return ResourceManager.GetString("Datensatz", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' DeactivateAllFilters is separate from FilterDeactivate.
    ''' </summary>
    Friend ReadOnly Property DeactivateAllFilters() As String
        Get
            Return ResourceManager.GetString("DeactivateAllFilters", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DeactivateTrafficLightAsCellbackground() As String
        Get
            ' This is the template for DeactivateTrafficLightAsCellbackgroundFormat, which passes
            ' one argument; the key ends in Cellbackground with a lower-case b, unlike
            ' TrafficLightAsCellBackground.
            Return ResourceManager.GetString("DeactivateTrafficLightAsCellbackground", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Delete, DeleteRecord and DeleteRecords are separate keys; only DeleteRecords has a Format
    ''' function.
    ''' </summary>
    Friend ReadOnly Property Delete() As String
        Get
            Return ResourceManager.GetString("Delete", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' DeleteBoxButton, DeleteBoxText and DeleteBoxTitle are three independent entries.
    ''' </summary>
    Friend ReadOnly Property DeleteBoxButton() As String
        Get
            Return ResourceManager.GetString("DeleteBoxButton", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DeleteBoxText() As String
        Get
            ' This is the template for DeleteBoxTextFormat, which passes one argument.
            Return ResourceManager.GetString("DeleteBoxText", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DeleteBoxTitle() As String
        Get
            ' DeleteBoxTitle is returned as stored.
            Return ResourceManager.GetString("DeleteBoxTitle", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' DeleteGroup is separate from CustomEditorLocalizer_FilterGroupRemoveGroup.
    ''' </summary>
    Friend ReadOnly Property DeleteGroup() As String
        Get
            Return ResourceManager.GetString("DeleteGroup", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' DeleteRecord has no Format function, so its text is returned exactly.
    ''' </summary>
    Friend ReadOnly Property DeleteRecord() As String
        Get
            Return ResourceManager.GetString("DeleteRecord", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DeleteRecordCutHint() As String
        Get
            ' DeleteRecordCutHint is a plain entry read on each call.
            Return ResourceManager.GetString("DeleteRecordCutHint", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DeleteRecords() As String
        Get
            ' This is the template for DeleteRecordsFormat, which passes one argument; read
            ' directly, {0} stays literal.
            Return ResourceManager.GetString("DeleteRecords", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Description is matched by its literal name only.
    ''' </summary>
    Friend ReadOnly Property Description() As String
        Get
            Return ResourceManager.GetString("Description", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Details, ShowDetails and LinkDetails are separate keys.
    ''' </summary>
    Friend ReadOnly Property Details() As String
        Get
            Return ResourceManager.GetString("Details", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' DetailsTextSplitterClosed and DetailsTextSplitterOpen are two entries; nothing here picks
    ''' between them.
    ''' </summary>
    Friend ReadOnly Property DetailsTextSplitterClosed() As String
        Get
            Return ResourceManager.GetString("DetailsTextSplitterClosed", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property DetailsTextSplitterOpen() As String
        Get
            Return ResourceManager.GetString("DetailsTextSplitterOpen", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Discard and NotDiscard are separate keys; the negative is not built from the positive.
    ''' </summary>
    Friend ReadOnly Property Discard() As String
        Get
            Return ResourceManager.GetString("Discard", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Document is returned unformatted.
    ''' </summary>
    Friend ReadOnly Property Document() As String
        Get
            Return ResourceManager.GetString("Document", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' DoNotCopy and DoNotInsert are independent entries.
    ''' </summary>
    Friend ReadOnly Property DoNotCopy() As String
        Get
            Return ResourceManager.GetString("DoNotCopy", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Separate from Insert.
    ''' </summary>
    Friend ReadOnly Property DoNotInsert() As String
        Get
            Return ResourceManager.GetString("DoNotInsert", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Dummy1 is looked up like any other key and returns whatever the entry holds, or Nothing if
    ''' there is none.
    ''' </summary>
    Friend ReadOnly Property Dummy1() As String
        Get
            Return ResourceManager.GetString("Dummy1", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' EditFilter is separate from CustomEditorLocalizer_FilterPanelEditFilter.
    ''' </summary>
    Friend ReadOnly Property EditFilter() As String
        Get
            Return ResourceManager.GetString("EditFilter", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Einstellungen and Settings are different keys and can hold different text.
    ''' </summary>
    Friend ReadOnly Property Einstellungen() As String
        Get
            Return ResourceManager.GetString("Einstellungen", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' EmailPrinterValue is returned as stored; no printer is selected here.
    ''' </summary>
    Friend ReadOnly Property EmailPrinterValue() As String
        Get
            Return ResourceManager.GetString("EmailPrinterValue", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' EnableTrafficLight is separate from TrafficLightOn and NoTrafficLight.
    ''' </summary>
    Friend ReadOnly Property EnableTrafficLight() As String
        Get
            Return ResourceManager.GetString("EnableTrafficLight", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property ErrorActiveDefinedByFieldIsNotListfield() As String
        Get
            ' This is the template for ErrorActiveDefinedByFieldIsNotListfieldFormat, which passes
            ' two arguments.
            Return ResourceManager.GetString("ErrorActiveDefinedByFieldIsNotListfield", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property ErrorActiveDefinedByFieldIsNotRowfield() As String
        Get
            ' This is the template for ErrorActiveDefinedByFieldIsNotRowfieldFormat, which passes
            ' two arguments.
            Return ResourceManager.GetString("ErrorActiveDefinedByFieldIsNotRowfield", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property ErrorColumnDoesNotExistInDataReference() As String
        Get
            ' This is the template for ErrorColumnDoesNotExistInDataReferenceFormat, which passes
            ' two arguments.
            Return ResourceManager.GetString("ErrorColumnDoesNotExistInDataReference", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property ErrorCopyRecord() As String
        Get
            ' This is the template for ErrorCopyRecordFormat, which passes one argument.
            Return ResourceManager.GetString("ErrorCopyRecord", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property ErrorFieldDoesNotExistInDialog() As String
        Get
            ' This is the template for ErrorFieldDoesNotExistInDialogFormat, which passes two
            ' arguments.
            Return ResourceManager.GetString("ErrorFieldDoesNotExistInDialog", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property ErrorFieldDoesNotExistInModel() As String
        Get
            ' This is the template for ErrorFieldDoesNotExistInModelFormat, which passes two
            ' arguments.
            Return ResourceManager.GetString("ErrorFieldDoesNotExistInModel", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property ErrorFieldDoesNotExists() As String
        Get
            ' This is the template for ErrorFieldDoesNotExistsFormat, which passes one argument;
            ' the key keeps the trailing s, so the entry must too.
            Return ResourceManager.GetString("ErrorFieldDoesNotExists", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property ErrorFieldForContextMenuNotInPart() As String
        Get
            ' This is the template for ErrorFieldForContextMenuNotInPartFormat, which passes two
            ' arguments.
            Return ResourceManager.GetString("ErrorFieldForContextMenuNotInPart", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property ErrorFieldHasNoEntries() As String
        Get
            ' This is the template for ErrorFieldHasNoEntriesFormat, which passes one argument.
            Return ResourceManager.GetString("ErrorFieldHasNoEntries", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property ErrorFieldIsNotComboBox() As String
        Get
            ' This is the template for ErrorFieldIsNotComboBoxFormat, which passes one argument.
            Return ResourceManager.GetString("ErrorFieldIsNotComboBox", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property ErrorFieldIsNotDataReference() As String
        Get
            ' This is the template for ErrorFieldIsNotDataReferenceFormat, which passes one
            ' argument.
            Return ResourceManager.GetString("ErrorFieldIsNotDataReference", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This is the template for ErrorFieldValueDoesNotExistInDataReferenceFormat. Four arguments,
    ''' {0} to {3}, are available to the text.
    ''' </summary>
    Friend ReadOnly Property ErrorFieldValueDoesNotExistInDataReference() As String
        Get
            ' Read directly, all four placeholders {0} to {3} stay literal; only the Format
            ' function fills them.
            Return ResourceManager.GetString("ErrorFieldValueDoesNotExistInDataReference", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property ErrorInvalidLink() As String
        Get
            ' ErrorInvalidLink has no Format function, so it is returned exactly as stored.
            Return ResourceManager.GetString("ErrorInvalidLink", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property ErrorInvalidMetadata() As String
        Get
            ' ErrorInvalidMetadata is separate from InvalidMetadataExceptionBase and the
            ' InvalidMetadata… templates.
            Return ResourceManager.GetString("ErrorInvalidMetadata", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property ErrorMessage() As String
        Get
            ' ErrorMessage is a plain entry read on each call.
            Return ResourceManager.GetString("ErrorMessage", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property ErrorMessageMissingPermissionDelete() As String
        Get
            ' The ErrorMessageMissingPermission keys for Delete, New and Update are three separate
            ' entries, none with a Format function.
            Return ResourceManager.GetString("ErrorMessageMissingPermissionDelete", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property ErrorMessageMissingPermissionNew() As String
        Get
            ' Returned as stored.
            Return ResourceManager.GetString("ErrorMessageMissingPermissionNew", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property ErrorMessageMissingPermissionUpdate() As String
        Get
            ' Separate from ErrorNoPermission.
            Return ResourceManager.GetString("ErrorMessageMissingPermissionUpdate", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property ErrorMetadataFunctionNotFound() As String
        Get
            ' This is the template for ErrorMetadataFunctionNotFoundFormat, which passes two
            ' arguments.
            Return ResourceManager.GetString("ErrorMetadataFunctionNotFound", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property ErrorNoPermission() As String
        Get
            ' ErrorNoPermission is returned unformatted.
            Return ResourceManager.GetString("ErrorNoPermission", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property ErrorOnExecuteFunction() As String
        Get
            ' As the summary of ErrorOnExecuteFunctionNameFormat notes, this entry has no Format
            ' function of its own.
            Return ResourceManager.GetString("ErrorOnExecuteFunction", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property ErrorOnExecuteFunctionName() As String
        Get
            ' This is the template for ErrorOnExecuteFunctionNameFormat, which passes two
            ' arguments.
            Return ResourceManager.GetString("ErrorOnExecuteFunctionName", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property ErrorOnExecuteMacro() As String
        Get
            ' This is the template for ErrorOnExecuteMacroFormat, which passes one argument.
            Return ResourceManager.GetString("ErrorOnExecuteMacro", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property ErrorOnReplacePlaceHolderField() As String
        Get
            ' This is the template for ErrorOnReplacePlaceHolderFieldFormat, which passes one
            ' argument.
            Return ResourceManager.GetString("ErrorOnReplacePlaceHolderField", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property ErrorOnSolveExpression() As String
        Get
            ' This is the template for ErrorOnSolveExpressionFormat, which passes one argument.
            Return ResourceManager.GetString("ErrorOnSolveExpression", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property ErrorOnSolveExpressionForField() As String
        Get
            ' This is the template for ErrorOnSolveExpressionForFieldFormat, which passes one
            ' argument.
            Return ResourceManager.GetString("ErrorOnSolveExpressionForField", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' EsWurdeNichtsGeaendert is matched by its literal name, with ae written out in the key.
    ''' </summary>
    Friend ReadOnly Property EsWurdeNichtsGeaendert() As String
        Get
            Return ResourceManager.GetString("EsWurdeNichtsGeaendert", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Export, ExportToCsv and ExportToPdf are separate keys.
    ''' </summary>
    Friend ReadOnly Property Export() As String
        Get
            Return ResourceManager.GetString("Export", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ExportNotSucceeded and ExportPending are independent entries.
    ''' </summary>
    Friend ReadOnly Property ExportNotSucceeded() As String
        Get
            Return ResourceManager.GetString("ExportNotSucceeded", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property ExportPending() As String
        Get
            Return ResourceManager.GetString("ExportPending", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Separate from CsvExport and ToCsv.
    ''' </summary>
    Friend ReadOnly Property ExportToCsv() As String
        Get
            Return ResourceManager.GetString("ExportToCsv", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Separate from PdfExport and ToPdf.
    ''' </summary>
    Friend ReadOnly Property ExportToPdf() As String
        Get
            Return ResourceManager.GetString("ExportToPdf", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Fehler is separate from ErrorMessage.
    ''' </summary>
    Friend ReadOnly Property Fehler() As String
        Get
            Return ResourceManager.GetString("Fehler", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FehlerBeimEinfuegenAusDerZwischenablage has no Format function, so its text is returned
    ''' exactly.
    ''' </summary>
    Friend ReadOnly Property FehlerBeimEinfuegenAusDerZwischenablage() As String
        Get
            Return ResourceManager.GetString("FehlerBeimEinfuegenAusDerZwischenablage", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FetchFactor is a plain text; no number is read from it here.
    ''' </summary>
    Friend ReadOnly Property FetchFactor() As String
        Get
            Return ResourceManager.GetString("FetchFactor", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Field and FieldName are separate keys.
    ''' </summary>
    Friend ReadOnly Property Field() As String
        Get
            Return ResourceManager.GetString("Field", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property FieldCanNotFocussed() As String
        Get
            ' This is the template for FieldCanNotFocussedFormat, which passes one argument; the
            ' entry must keep the key's exact spelling.
            Return ResourceManager.GetString("FieldCanNotFocussed", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Separate from HeaderInternalFieldName.
    ''' </summary>
    Friend ReadOnly Property FieldName() As String
        Get
            Return ResourceManager.GetString("FieldName", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The FieldTabConfigurator keys for FunctionTitle, Info and Title are three independent
    ''' entries.
    ''' </summary>
    Friend ReadOnly Property FieldTabConfiguratorFunctionTitle() As String
        Get
            Return ResourceManager.GetString("FieldTabConfiguratorFunctionTitle", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property FieldTabConfiguratorInfo() As String
        Get
            Return ResourceManager.GetString("FieldTabConfiguratorInfo", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Matched by its full literal name.
    ''' </summary>
    Friend ReadOnly Property FieldTabConfiguratorTitle() As String
        Get
            Return ResourceManager.GetString("FieldTabConfiguratorTitle", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Filter is separate from FilterLabel and FilterOn.
    ''' </summary>
    Friend ReadOnly Property Filter() As String
        Get
            Return ResourceManager.GetString("Filter", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The Filter… comparison keys below are separate from the CustomEditorLocalizer_FilterClause…
    ''' keys and may be worded differently.
    ''' </summary>
    Friend ReadOnly Property FilterBeginsWith() As String
        Get
            Return ResourceManager.GetString("FilterBeginsWith", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FilterBetween is returned as stored; no values are inserted.
    ''' </summary>
    Friend ReadOnly Property FilterBetween() As String
        Get
            Return ResourceManager.GetString("FilterBetween", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FilterContains and FilterContainsNot are separate entries.
    ''' </summary>
    Friend ReadOnly Property FilterContains() As String
        Get
            Return ResourceManager.GetString("FilterContains", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The negative form is its own key.
    ''' </summary>
    Friend ReadOnly Property FilterContainsNot() As String
        Get
            Return ResourceManager.GetString("FilterContainsNot", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FilterCreateLabel is separate from CreateFilter.
    ''' </summary>
    Friend ReadOnly Property FilterCreateLabel() As String
        Get
            Return ResourceManager.GetString("FilterCreateLabel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FilterDeactivate is separate from DeactivateAllFilters.
    ''' </summary>
    Friend ReadOnly Property FilterDeactivate() As String
        Get
            Return ResourceManager.GetString("FilterDeactivate", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FilterDetailsFollowing is returned unformatted.
    ''' </summary>
    Friend ReadOnly Property FilterDetailsFollowing() As String
        Get
            Return ResourceManager.GetString("FilterDetailsFollowing", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Matched by its full literal name.
    ''' </summary>
    Friend ReadOnly Property FilterEndsWith() As String
        Get
            Return ResourceManager.GetString("FilterEndsWith", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FilterEqual and FilterUnequal are separate keys.
    ''' </summary>
    Friend ReadOnly Property FilterEqual() As String
        Get
            Return ResourceManager.GetString("FilterEqual", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FilterGreater and FilterGreaterOrEqual are independent entries.
    ''' </summary>
    Friend ReadOnly Property FilterGreater() As String
        Get
            Return ResourceManager.GetString("FilterGreater", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property FilterGreaterOrEqual() As String
        Get
            Return ResourceManager.GetString("FilterGreaterOrEqual", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FilterIsEmpty and FilterIsNotEmpty are separate keys.
    ''' </summary>
    Friend ReadOnly Property FilterIsEmpty() As String
        Get
            Return ResourceManager.GetString("FilterIsEmpty", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The negative form is its own entry.
    ''' </summary>
    Friend ReadOnly Property FilterIsNotEmpty() As String
        Get
            Return ResourceManager.GetString("FilterIsNotEmpty", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FilterLabel and FilterSelectionLabel are independent.
    ''' </summary>
    Friend ReadOnly Property FilterLabel() As String
        Get
            Return ResourceManager.GetString("FilterLabel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FilterLike and FilterNotLike are separate entries.
    ''' </summary>
    Friend ReadOnly Property FilterLike() As String
        Get
            Return ResourceManager.GetString("FilterLike", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FilterLower and FilterLowerOrEqual are separate keys.
    ''' </summary>
    Friend ReadOnly Property FilterLower() As String
        Get
            Return ResourceManager.GetString("FilterLower", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property FilterLowerOrEqual() As String
        Get
            Return ResourceManager.GetString("FilterLowerOrEqual", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FilterNotApplied and FilterNotSaved are independent entries.
    ''' </summary>
    Friend ReadOnly Property FilterNotApplied() As String
        Get
            Return ResourceManager.GetString("FilterNotApplied", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Matched by its full literal name.
    ''' </summary>
    Friend ReadOnly Property FilterNotLike() As String
        Get
            Return ResourceManager.GetString("FilterNotLike", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned unformatted.
    ''' </summary>
    Friend ReadOnly Property FilterNotSaved() As String
        Get
            Return ResourceManager.GetString("FilterNotSaved", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FilterOn is separate from TrafficLightOn.
    ''' </summary>
    Friend ReadOnly Property FilterOn() As String
        Get
            Return ResourceManager.GetString("FilterOn", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FilterSelectionButtonTextNotSelected and FilterSelectionButtonTextSelected are two entries;
    ''' nothing here picks between them.
    ''' </summary>
    Friend ReadOnly Property FilterSelectionButtonTextNotSelected() As String
        Get
            Return ResourceManager.GetString("FilterSelectionButtonTextNotSelected", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property FilterSelectionButtonTextSelected() As String
        Get
            Return ResourceManager.GetString("FilterSelectionButtonTextSelected", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FilterSelectionLabel is read on each call with the current Culture.
    ''' </summary>
    Friend ReadOnly Property FilterSelectionLabel() As String
        Get
            Return ResourceManager.GetString("FilterSelectionLabel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The FilterSelectionSaveDialog keys for InputLabel, Message and Title are three independent
    ''' entries, none with a Format function.
    ''' </summary>
    Friend ReadOnly Property FilterSelectionSaveDialogInputLabel() As String
        Get
            Return ResourceManager.GetString("FilterSelectionSaveDialogInputLabel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored, braces included.
    ''' </summary>
    Friend ReadOnly Property FilterSelectionSaveDialogMessage() As String
        Get
            Return ResourceManager.GetString("FilterSelectionSaveDialogMessage", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Matched by its full literal name.
    ''' </summary>
    Friend ReadOnly Property FilterSelectionSaveDialogTitle() As String
        Get
            Return ResourceManager.GetString("FilterSelectionSaveDialogTitle", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FilterUnequal mirrors FilterEqual as a separate key.
    ''' </summary>
    Friend ReadOnly Property FilterUnequal() As String
        Get
            Return ResourceManager.GetString("FilterUnequal", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FilterValue is returned unformatted.
    ''' </summary>
    Friend ReadOnly Property FilterValue() As String
        Get
            Return ResourceManager.GetString("FilterValue", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FirstPagePrinterTitle, FollowingPagesPrinterTitle and LastPagePrinterTitle are separate
    ''' keys.
    ''' </summary>
    Friend ReadOnly Property FirstPagePrinterTitle() As String
        Get
            Return ResourceManager.GetString("FirstPagePrinterTitle", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property FollowingPagesPrinterTitle() As String
        Get
            Return ResourceManager.GetString("FollowingPagesPrinterTitle", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FollowLinks is a plain entry.
    ''' </summary>
    Friend ReadOnly Property FollowLinks() As String
        Get
            Return ResourceManager.GetString("FollowLinks", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FromToInvalid has no Format function, so no values are inserted into it.
    ''' </summary>
    Friend ReadOnly Property FromToInvalid() As String
        Get
            Return ResourceManager.GetString("FromToInvalid", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FrozenColumnCount is a text only; no count is read from it.
    ''' </summary>
    Friend ReadOnly Property FrozenColumnCount() As String
        Get
            Return ResourceManager.GetString("FrozenColumnCount", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FuncCaption_CollapseAllSubNodes and FuncCaption_ExpandAllSubNodes are two separate entries.
    ''' </summary>
    Friend ReadOnly Property FuncCaption_CollapseAllSubNodes() As String
        Get
            Return ResourceManager.GetString("FuncCaption_CollapseAllSubNodes", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property FuncCaption_ExpandAllSubNodes() As String
        Get
            Return ResourceManager.GetString("FuncCaption_ExpandAllSubNodes", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FunctionEditNotAllowed has no Format function.
    ''' </summary>
    Friend ReadOnly Property FunctionEditNotAllowed() As String
        Get
            Return ResourceManager.GetString("FunctionEditNotAllowed", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property FunctionExecMsg1() As String
        Get
            ' This is the template for FunctionExecMsg1Format, which passes one argument.
            Return ResourceManager.GetString("FunctionExecMsg1", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property FunctionExecMsg2() As String
        Get
            ' This is the template for FunctionExecMsg2Format, which passes one argument.
            Return ResourceManager.GetString("FunctionExecMsg2", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property FunctionExecQuestion() As String
        Get
            ' FunctionExecQuestion has no Format function, unlike FunctionExecMsg1,
            ' FunctionExecMsg2 and FunctionExecTitle.
            Return ResourceManager.GetString("FunctionExecQuestion", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property FunctionExecTitle() As String
        Get
            ' This is the template for FunctionExecTitleFormat, which passes one argument.
            Return ResourceManager.GetString("FunctionExecTitle", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property Functions() As String
        Get
            ' Functions is a plain entry read on each call.
            Return ResourceManager.GetString("Functions", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property General() As String
        Get
            ' General is separate from the ParagraphFormGeneralLabel key.
            Return ResourceManager.GetString("General", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GenerateNewKey() As String
        Get
            ' This is the template for GenerateNewKeyFormat, which passes one argument.
            Return ResourceManager.GetString("GenerateNewKey", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GotoField() As String
        Get
            ' GotoField and GotoRow are separate keys.
            Return ResourceManager.GetString("GotoField", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GotoRow() As String
        Get
            ' Returned as stored.
            Return ResourceManager.GetString("GotoRow", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_AddCurrentSelectionToFilter() As String
        Get
            ' The GridControlStringId_ prefix is part of every key in this family and is matched
            ' exactly.
            Return ResourceManager.GetString("GridControlStringId_AddCurrentSelectionToFilter", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_ColumnChooserDragText() As String
        Get
            ' ColumnChooserDragText is returned as stored.
            Return ResourceManager.GetString("GridControlStringId_ColumnChooserDragText", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_DefaultGroupColumnSummaryFormatString_Avg() As String
        Get
            ' This is the template for
            ' GridControlStringId_DefaultGroupColumnSummaryFormatString_AvgFormat, which passes
            ' two arguments.
            Return ResourceManager.GetString("GridControlStringId_DefaultGroupColumnSummaryFormatString_Avg", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_DefaultGroupColumnSummaryFormatString_Count() As String
        Get
            ' This is the template for the group column Count Format function, which passes two
            ' arguments.
            Return ResourceManager.GetString("GridControlStringId_DefaultGroupColumnSummaryFormatString_Count", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_DefaultGroupColumnSummaryFormatString_Max() As String
        Get
            ' This is the template for the group column Max Format function, which passes two
            ' arguments.
            Return ResourceManager.GetString("GridControlStringId_DefaultGroupColumnSummaryFormatString_Max", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_DefaultGroupColumnSummaryFormatString_Min() As String
        Get
            ' This is the template for the group column Min Format function, which passes two
            ' arguments.
            Return ResourceManager.GetString("GridControlStringId_DefaultGroupColumnSummaryFormatString_Min", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_DefaultGroupColumnSummaryFormatString_Sum() As String
        Get
            ' This is the template for the group column Sum Format function, which passes two
            ' arguments.
            Return ResourceManager.GetString("GridControlStringId_DefaultGroupColumnSummaryFormatString_Sum", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_DefaultGroupColumnSummaryFormatStringInSameColumn_Avg() As String
        Get
            ' This is the template for the InSameColumn Avg Format function, which passes one
            ' argument.
            Return ResourceManager.GetString("GridControlStringId_DefaultGroupColumnSummaryFormatStringInSameColumn_Avg", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_DefaultGroupColumnSummaryFormatStringInSameColumn_Count() As String
        Get
            ' This is the template for the InSameColumn Count Format function, which passes one
            ' argument.
            Return ResourceManager.GetString("GridControlStringId_DefaultGroupColumnSummaryFormatStringInSameColumn_Count", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_DefaultGroupColumnSummaryFormatStringInSameColumn_Max() As String
        Get
            ' This is the template for the InSameColumn Max Format function, which passes one
            ' argument.
            Return ResourceManager.GetString("GridControlStringId_DefaultGroupColumnSummaryFormatStringInSameColumn_Max", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_DefaultGroupColumnSummaryFormatStringInSameColumn_Min() As String
        Get
            ' This is the template for the InSameColumn Min Format function, which passes one
            ' argument; there is no InSameColumn Sum key in this family.
            Return ResourceManager.GetString("GridControlStringId_DefaultGroupColumnSummaryFormatStringInSameColumn_Min", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_DefaultGroupSummaryFormatString_Avg() As String
        Get
            ' This is the template for
            ' GridControlStringId_DefaultGroupSummaryFormatString_AvgFormat, which passes two
            ' arguments.
            Return ResourceManager.GetString("GridControlStringId_DefaultGroupSummaryFormatString_Avg", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This is the template for GridControlStringId_DefaultGroupSummaryFormatString_CountFormat,
    ''' which passes one argument. The text may use only {0}, unlike the Avg, Max, Min and Sum
    ''' entries beside it.
    ''' </summary>
    Friend ReadOnly Property GridControlStringId_DefaultGroupSummaryFormatString_Count() As String
        Get
            ' Read directly, the {0} placeholder stays literal; the Count Format function fills
            ' it.
            Return ResourceManager.GetString("GridControlStringId_DefaultGroupSummaryFormatString_Count", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_DefaultGroupSummaryFormatString_Max() As String
        Get
            ' This is the template for the group summary Max Format function, which passes two
            ' arguments.
            Return ResourceManager.GetString("GridControlStringId_DefaultGroupSummaryFormatString_Max", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_DefaultGroupSummaryFormatString_Min() As String
        Get
            ' This is the template for the group summary Min Format function, which passes two
            ' arguments.
            Return ResourceManager.GetString("GridControlStringId_DefaultGroupSummaryFormatString_Min", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_DefaultGroupSummaryFormatString_Sum() As String
        Get
            ' This is the template for the group summary Sum Format function, which passes two
            ' arguments.
            Return ResourceManager.GetString("GridControlStringId_DefaultGroupSummaryFormatString_Sum", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_DefaultTotalSummaryFormatString_Avg() As String
        Get
            ' This is the template for the total summary Avg Format function, which passes two
            ' arguments.
            Return ResourceManager.GetString("GridControlStringId_DefaultTotalSummaryFormatString_Avg", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_DefaultTotalSummaryFormatString_Count() As String
        Get
            ' This is the template for the total summary Count Format function, which passes two
            ' arguments, unlike the group summary Count.
            Return ResourceManager.GetString("GridControlStringId_DefaultTotalSummaryFormatString_Count", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_DefaultTotalSummaryFormatString_Max() As String
        Get
            ' This is the template for the total summary Max Format function, which passes two
            ' arguments.
            Return ResourceManager.GetString("GridControlStringId_DefaultTotalSummaryFormatString_Max", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_DefaultTotalSummaryFormatString_Min() As String
        Get
            ' This is the template for the total summary Min Format function, which passes two
            ' arguments.
            Return ResourceManager.GetString("GridControlStringId_DefaultTotalSummaryFormatString_Min", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_DefaultTotalSummaryFormatString_Sum() As String
        Get
            ' This is the template for the total summary Sum Format function, which passes two
            ' arguments.
            Return ResourceManager.GetString("GridControlStringId_DefaultTotalSummaryFormatString_Sum", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_DefaultTotalSummaryFormatStringInSameColumn_Avg() As String
        Get
            ' This is the template for the total InSameColumn Avg Format function, which passes
            ' one argument.
            Return ResourceManager.GetString("GridControlStringId_DefaultTotalSummaryFormatStringInSameColumn_Avg", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_DefaultTotalSummaryFormatStringInSameColumn_Count() As String
        Get
            ' This is the template for the total InSameColumn Count Format function, which passes
            ' one argument.
            Return ResourceManager.GetString("GridControlStringId_DefaultTotalSummaryFormatStringInSameColumn_Count", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_DefaultTotalSummaryFormatStringInSameColumn_Max() As String
        Get
            ' This is the template for the total InSameColumn Max Format function, which passes
            ' one argument.
            Return ResourceManager.GetString("GridControlStringId_DefaultTotalSummaryFormatStringInSameColumn_Max", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_DefaultTotalSummaryFormatStringInSameColumn_Min() As String
        Get
            ' This is the template for the total InSameColumn Min Format function, which passes
            ' one argument.
            Return ResourceManager.GetString("GridControlStringId_DefaultTotalSummaryFormatStringInSameColumn_Min", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The ExcelColumnFilterPopup keys below are plain texts; none has a Format function.
    ''' </summary>
    Friend ReadOnly Property GridControlStringId_ExcelColumnFilterPopupClearFilter() As String
        Get
            Return ResourceManager.GetString("GridControlStringId_ExcelColumnFilterPopupClearFilter", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_ExcelColumnFilterPopupEnterValue() As String
        Get
            ' Returned as stored.
            Return ResourceManager.GetString("GridControlStringId_ExcelColumnFilterPopupEnterValue", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_ExcelColumnFilterPopupFilterBetweenFrom() As String
        Get
            ' FilterBetweenFrom and FilterBetweenTo are separate entries.
            Return ResourceManager.GetString("GridControlStringId_ExcelColumnFilterPopupFilterBetweenFrom", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_ExcelColumnFilterPopupFilterBetweenTo() As String
        Get
            ' Matched by its full literal name.
            Return ResourceManager.GetString("GridControlStringId_ExcelColumnFilterPopupFilterBetweenTo", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_ExcelColumnFilterPopupFilterRulesTabCaption() As String
        Get
            ' FilterRulesTabCaption and ValuesTabCaption are independent keys.
            Return ResourceManager.GetString("GridControlStringId_ExcelColumnFilterPopupFilterRulesTabCaption", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_ExcelColumnFilterPopupSearchNullText() As String
        Get
            ' SearchNullText and SearchNullTextAll are two separate entries.
            Return ResourceManager.GetString("GridControlStringId_ExcelColumnFilterPopupSearchNullText", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_ExcelColumnFilterPopupSearchNullTextAll() As String
        Get
            ' Returned as stored.
            Return ResourceManager.GetString("GridControlStringId_ExcelColumnFilterPopupSearchNullTextAll", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_ExcelColumnFilterPopupSelectDate() As String
        Get
            ' SelectDate and SelectValue are separate keys.
            Return ResourceManager.GetString("GridControlStringId_ExcelColumnFilterPopupSelectDate", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_ExcelColumnFilterPopupSelectValue() As String
        Get
            ' Returned unformatted.
            Return ResourceManager.GetString("GridControlStringId_ExcelColumnFilterPopupSelectValue", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_ExcelColumnFilterPopupValuesTabCaption() As String
        Get
            ' Matched by its full literal name.
            Return ResourceManager.GetString("GridControlStringId_ExcelColumnFilterPopupValuesTabCaption", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_GridOutlookIntervals() As String
        Get
            ' GridOutlookIntervals is returned exactly as stored; no list is split out of it here.
            Return ResourceManager.GetString("GridControlStringId_GridOutlookIntervals", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_GroupSummaryEditorFormCaption() As String
        Get
            ' This is separate from CustomGridControlLocalizer_MenuColumnGroupSummaryEditor.
            Return ResourceManager.GetString("GridControlStringId_GroupSummaryEditorFormCaption", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_MenuColumnBestFit() As String
        Get
            ' MenuColumnBestFit and MenuColumnBestFitColumns are separate entries.
            Return ResourceManager.GetString("GridControlStringId_MenuColumnBestFit", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_MenuColumnBestFitColumns() As String
        Get
            ' Returned as stored.
            Return ResourceManager.GetString("GridControlStringId_MenuColumnBestFitColumns", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_MenuColumnClearFilter() As String
        Get
            ' Separate from CustomEditorLocalizer_FilterPanelClearFilter.
            Return ResourceManager.GetString("GridControlStringId_MenuColumnClearFilter", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_MenuColumnFixedLeft() As String
        Get
            ' The MenuColumnFixed keys for Left, None, Right and Style are independent entries.
            Return ResourceManager.GetString("GridControlStringId_MenuColumnFixedLeft", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_MenuColumnFixedNone() As String
        Get
            ' Returned as stored.
            Return ResourceManager.GetString("GridControlStringId_MenuColumnFixedNone", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_MenuColumnFixedRight() As String
        Get
            ' Matched by its full literal name.
            Return ResourceManager.GetString("GridControlStringId_MenuColumnFixedRight", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_MenuColumnFixedStyle() As String
        Get
            ' Returned unformatted.
            Return ResourceManager.GetString("GridControlStringId_MenuColumnFixedStyle", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_MenuColumnGroupInterval() As String
        Get
            ' The MenuColumnGroupInterval keys are six separate entries, including this parent
            ' one.
            Return ResourceManager.GetString("GridControlStringId_MenuColumnGroupInterval", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_MenuColumnGroupIntervalDay() As String
        Get
            ' Day, Month and Year are independent keys.
            Return ResourceManager.GetString("GridControlStringId_MenuColumnGroupIntervalDay", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_MenuColumnGroupIntervalMonth() As String
        Get
            ' Returned as stored.
            Return ResourceManager.GetString("GridControlStringId_MenuColumnGroupIntervalMonth", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_MenuColumnGroupIntervalNone() As String
        Get
            ' IntervalNone is its own entry.
            Return ResourceManager.GetString("GridControlStringId_MenuColumnGroupIntervalNone", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_MenuColumnGroupIntervalSmart() As String
        Get
            ' Matched by its full literal name.
            Return ResourceManager.GetString("GridControlStringId_MenuColumnGroupIntervalSmart", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_MenuColumnGroupIntervalYear() As String
        Get
            ' Returned unformatted.
            Return ResourceManager.GetString("GridControlStringId_MenuColumnGroupIntervalYear", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This is the template for GridControlStringId_MenuColumnGroupSummarySortFormatFormat, which
    ''' supplies three arguments, {0} to {2}.
    ''' </summary>
    Friend ReadOnly Property GridControlStringId_MenuColumnGroupSummarySortFormat() As String
        Get
            ' Read directly, {0} to {2} stay literal; the …SortFormatFormat function fills them.
            Return ResourceManager.GetString("GridControlStringId_MenuColumnGroupSummarySortFormat", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_MenuColumnHideSearchPanel() As String
        Get
            ' MenuColumnHideSearchPanel and MenuColumnShowSearchPanel are separate keys.
            Return ResourceManager.GetString("GridControlStringId_MenuColumnHideSearchPanel", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_MenuColumnResetGroupSummarySort() As String
        Get
            ' Returned as stored.
            Return ResourceManager.GetString("GridControlStringId_MenuColumnResetGroupSummarySort", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_MenuColumnShowGroupPanel() As String
        Get
            ' Separate from ShowGroupPanel and from
            ' CustomGridControlLocalizer_MenuColumnHideGroupPanel.
            Return ResourceManager.GetString("GridControlStringId_MenuColumnShowGroupPanel", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_MenuColumnShowSearchPanel() As String
        Get
            ' Matched by its full literal name.
            Return ResourceManager.GetString("GridControlStringId_MenuColumnShowSearchPanel", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_MenuColumnSortBySummaryAscending() As String
        Get
            ' The MenuColumnSortBySummary keys below are independent entries.
            Return ResourceManager.GetString("GridControlStringId_MenuColumnSortBySummaryAscending", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_MenuColumnSortBySummaryAverage() As String
        Get
            ' Average is separate from GridControlStringId_MenuFooterAverage.
            Return ResourceManager.GetString("GridControlStringId_MenuColumnSortBySummaryAverage", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_MenuColumnSortBySummaryCount() As String
        Get
            ' Returned as stored.
            Return ResourceManager.GetString("GridControlStringId_MenuColumnSortBySummaryCount", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_MenuColumnSortBySummaryDescending() As String
        Get
            ' Ascending and Descending are separate keys.
            Return ResourceManager.GetString("GridControlStringId_MenuColumnSortBySummaryDescending", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_MenuColumnSortBySummaryMax() As String
        Get
            ' Returned unformatted.
            Return ResourceManager.GetString("GridControlStringId_MenuColumnSortBySummaryMax", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_MenuColumnSortGroupBySummaryMenu() As String
        Get
            ' MenuColumnSortGroupBySummaryMenu is a plain entry.
            Return ResourceManager.GetString("GridControlStringId_MenuColumnSortGroupBySummaryMenu", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_MenuFooterAverage() As String
        Get
            ' The MenuFooter keys below are independent entries, none with a Format function.
            Return ResourceManager.GetString("GridControlStringId_MenuFooterAverage", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_MenuFooterCount() As String
        Get
            ' Count is separate from RowCount.
            Return ResourceManager.GetString("GridControlStringId_MenuFooterCount", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_MenuFooterCustomize() As String
        Get
            ' Returned as stored.
            Return ResourceManager.GetString("GridControlStringId_MenuFooterCustomize", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_MenuFooterMax() As String
        Get
            ' Max and Min are separate keys.
            Return ResourceManager.GetString("GridControlStringId_MenuFooterMax", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_MenuFooterMin() As String
        Get
            ' Matched by its full literal name.
            Return ResourceManager.GetString("GridControlStringId_MenuFooterMin", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_MenuFooterRowCount() As String
        Get
            ' Returned unformatted.
            Return ResourceManager.GetString("GridControlStringId_MenuFooterRowCount", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_MenuFooterSum() As String
        Get
            ' Returned as stored.
            Return ResourceManager.GetString("GridControlStringId_MenuFooterSum", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_PopupFilterAll() As String
        Get
            ' PopupFilterAll, PopupFilterBlanks and PopupFilterNonBlanks are three separate
            ' entries.
            Return ResourceManager.GetString("GridControlStringId_PopupFilterAll", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_PopupFilterBlanks() As String
        Get
            ' Returned as stored.
            Return ResourceManager.GetString("GridControlStringId_PopupFilterBlanks", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_PopupFilterNonBlanks() As String
        Get
            ' Matched by its full literal name.
            Return ResourceManager.GetString("GridControlStringId_PopupFilterNonBlanks", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_SummaryEditorFormItemsTabCaption() As String
        Get
            ' SummaryEditorFormItemsTabCaption and SummaryEditorFormOrderTabCaption are
            ' independent keys.
            Return ResourceManager.GetString("GridControlStringId_SummaryEditorFormItemsTabCaption", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_SummaryEditorFormOrderTabCaption() As String
        Get
            ' Returned as stored.
            Return ResourceManager.GetString("GridControlStringId_SummaryEditorFormOrderTabCaption", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GridControlStringId_TotalSummaryEditorFormCaption() As String
        Get
            ' This is the template for GridControlStringId_TotalSummaryEditorFormCaptionFormat,
            ' which passes one argument.
            Return ResourceManager.GetString("GridControlStringId_TotalSummaryEditorFormCaption", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Gruppe is matched by its literal name only.
    ''' </summary>
    Friend ReadOnly Property Gruppe() As String
        Get
            Return ResourceManager.GetString("Gruppe", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' HeaderInternalFieldName is separate from FieldName.
    ''' </summary>
    Friend ReadOnly Property HeaderInternalFieldName() As String
        Get
            Return ResourceManager.GetString("HeaderInternalFieldName", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' HeadlinesOnly is returned as stored.
    ''' </summary>
    Friend ReadOnly Property HeadlinesOnly() As String
        Get
            Return ResourceManager.GetString("HeadlinesOnly", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Hide and Show are separate keys.
    ''' </summary>
    Friend ReadOnly Property Hide() As String
        Get
            Return ResourceManager.GetString("Hide", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The Hide… keys below mirror Show… keys as separate entries.
    ''' </summary>
    Friend ReadOnly Property HideChooseColumns() As String
        Get
            Return ResourceManager.GetString("HideChooseColumns", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property HideFilterRow() As String
        Get
            Return ResourceManager.GetString("HideFilterRow", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Separate from CustomGridControlLocalizer_MenuColumnHideGroupPanel.
    ''' </summary>
    Friend ReadOnly Property HideGroupPanel() As String
        Get
            Return ResourceManager.GetString("HideGroupPanel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Matched by its full literal name.
    ''' </summary>
    Friend ReadOnly Property HideSearchControl() As String
        Get
            Return ResourceManager.GetString("HideSearchControl", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned unformatted.
    ''' </summary>
    Friend ReadOnly Property HideTotalSummaries() As String
        Get
            Return ResourceManager.GetString("HideTotalSummaries", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' HintColumnChooser has no Format function.
    ''' </summary>
    Friend ReadOnly Property HintColumnChooser() As String
        Get
            Return ResourceManager.GetString("HintColumnChooser", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Hinweis and Hinweise are separate keys.
    ''' </summary>
    Friend ReadOnly Property Hinweis() As String
        Get
            Return ResourceManager.GetString("Hinweis", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property Hinweise() As String
        Get
            Return ResourceManager.GetString("Hinweise", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' InclusiveShort is a plain entry.
    ''' </summary>
    Friend ReadOnly Property InclusiveShort() As String
        Get
            Return ResourceManager.GetString("InclusiveShort", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' InputErrors is read on each call with the current Culture.
    ''' </summary>
    Friend ReadOnly Property InputErrors() As String
        Get
            Return ResourceManager.GetString("InputErrors", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Insert is separate from KeyAbbreviation_Insert and DoNotInsert.
    ''' </summary>
    Friend ReadOnly Property Insert() As String
        Get
            Return ResourceManager.GetString("Insert", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' InvalidMetadataExceptionBase has no Format function.
    ''' </summary>
    Friend ReadOnly Property InvalidMetadataExceptionBase() As String
        Get
            Return ResourceManager.GetString("InvalidMetadataExceptionBase", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property InvalidMetadataFieldNotInList() As String
        Get
            ' This is the template for InvalidMetadataFieldNotInListFormat, which passes one
            ' argument.
            Return ResourceManager.GetString("InvalidMetadataFieldNotInList", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property InvalidMetadataFilterTypeDoesntMatchDatatype() As String
        Get
            ' This is the template for InvalidMetadataFilterTypeDoesntMatchDatatypeFormat, which
            ' passes one argument.
            Return ResourceManager.GetString("InvalidMetadataFilterTypeDoesntMatchDatatype", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property InvalidMetadataParameterIncomplete() As String
        Get
            ' This is the template for InvalidMetadataParameterIncompleteFormat, which passes one
            ' argument.
            Return ResourceManager.GetString("InvalidMetadataParameterIncomplete", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' InvalidOptionsCount has no Format function, so no count is inserted.
    ''' </summary>
    Friend ReadOnly Property InvalidOptionsCount() As String
        Get
            Return ResourceManager.GetString("InvalidOptionsCount", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property InvalidUrl() As String
        Get
            ' This is the template for InvalidUrlFormat, which passes one argument.
            Return ResourceManager.GetString("InvalidUrl", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' InvertTrafficLightTendency is a plain entry.
    ''' </summary>
    Friend ReadOnly Property InvertTrafficLightTendency() As String
        Get
            Return ResourceManager.GetString("InvertTrafficLightTendency", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' IsMandatory is separate from MandatoryInfo.
    ''' </summary>
    Friend ReadOnly Property IsMandatory() As String
        Get
            Return ResourceManager.GetString("IsMandatory", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' IsSavedHintMessage is returned as stored.
    ''' </summary>
    Friend ReadOnly Property IsSavedHintMessage() As String
        Get
            Return ResourceManager.GetString("IsSavedHintMessage", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' KeyAbbreviation_Delete and KeyAbbreviation_Insert are separate keys.
    ''' </summary>
    Friend ReadOnly Property KeyAbbreviation_Delete() As String
        Get
            Return ResourceManager.GetString("KeyAbbreviation_Delete", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property KeyAbbreviation_Insert() As String
        Get
            Return ResourceManager.GetString("KeyAbbreviation_Insert", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Keys is a plain entry.
    ''' </summary>
    Friend ReadOnly Property Keys() As String
        Get
            Return ResourceManager.GetString("Keys", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' KontenkreisAuswaehlen is matched by its literal name only.
    ''' </summary>
    Friend ReadOnly Property KontenkreisAuswaehlen() As String
        Get
            Return ResourceManager.GetString("KontenkreisAuswaehlen", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Kundennummer is returned as stored.
    ''' </summary>
    Friend ReadOnly Property Kundennummer() As String
        Get
            Return ResourceManager.GetString("Kundennummer", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' One of the three printer page title keys.
    ''' </summary>
    Friend ReadOnly Property LastPagePrinterTitle() As String
        Get
            Return ResourceManager.GetString("LastPagePrinterTitle", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property LBoundMessage() As String
        Get
            ' This is the template for LBoundMessageFormat, which passes one argument.
            Return ResourceManager.GetString("LBoundMessage", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' One of the four margin title keys.
    ''' </summary>
    Friend ReadOnly Property LeftMarginTitle() As String
        Get
            Return ResourceManager.GetString("LeftMarginTitle", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' LetztesRegisterNichtLoeschen has no Format function.
    ''' </summary>
    Friend ReadOnly Property LetztesRegisterNichtLoeschen() As String
        Get
            Return ResourceManager.GetString("LetztesRegisterNichtLoeschen", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' LinkButtonStyle, LinkListStyle and LinkSymbolStyle are separate keys.
    ''' </summary>
    Friend ReadOnly Property LinkButtonStyle() As String
        Get
            Return ResourceManager.GetString("LinkButtonStyle", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Separate from Details and ShowDetails.
    ''' </summary>
    Friend ReadOnly Property LinkDetails() As String
        Get
            Return ResourceManager.GetString("LinkDetails", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' LinkFieldsFilters is returned as stored.
    ''' </summary>
    Friend ReadOnly Property LinkFieldsFilters() As String
        Get
            Return ResourceManager.GetString("LinkFieldsFilters", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' LinkGroupNew is a plain entry.
    ''' </summary>
    Friend ReadOnly Property LinkGroupNew() As String
        Get
            Return ResourceManager.GetString("LinkGroupNew", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property LinkListStyle() As String
        Get
            Return ResourceManager.GetString("LinkListStyle", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' LinkMoveDown and LinkMoveUp are separate from MoveDown and MoveUp.
    ''' </summary>
    Friend ReadOnly Property LinkMoveDown() As String
        Get
            Return ResourceManager.GetString("LinkMoveDown", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property LinkMoveUp() As String
        Get
            Return ResourceManager.GetString("LinkMoveUp", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' LinkPartRepresentationLabel is matched by its full literal name.
    ''' </summary>
    Friend ReadOnly Property LinkPartRepresentationLabel() As String
        Get
            Return ResourceManager.GetString("LinkPartRepresentationLabel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' LinkRemove is a plain entry.
    ''' </summary>
    Friend ReadOnly Property LinkRemove() As String
        Get
            Return ResourceManager.GetString("LinkRemove", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' LinksConfigurationLabel and LinksSelectionLabel are separate keys.
    ''' </summary>
    Friend ReadOnly Property LinksConfigurationLabel() As String
        Get
            Return ResourceManager.GetString("LinksConfigurationLabel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' LinkSelected is separate from Selected and SelectedLinks.
    ''' </summary>
    Friend ReadOnly Property LinkSelected() As String
        Get
            Return ResourceManager.GetString("LinkSelected", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property LinksSelectionLabel() As String
        Get
            Return ResourceManager.GetString("LinksSelectionLabel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' LinksWithFilter and LinksWithTrafficLight are independent entries.
    ''' </summary>
    Friend ReadOnly Property LinksWithFilter() As String
        Get
            Return ResourceManager.GetString("LinksWithFilter", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property LinksWithTrafficLight() As String
        Get
            Return ResourceManager.GetString("LinksWithTrafficLight", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property LinkSymbolStyle() As String
        Get
            Return ResourceManager.GetString("LinkSymbolStyle", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ListConfiguratorFunctionTitle is separate from FieldTabConfiguratorFunctionTitle.
    ''' </summary>
    Friend ReadOnly Property ListConfiguratorFunctionTitle() As String
        Get
            Return ResourceManager.GetString("ListConfiguratorFunctionTitle", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ListeAlsCSVExportieren and ListeAlsPDFExportieren are separate keys, written with upper-case
    ''' CSV and PDF.
    ''' </summary>
    Friend ReadOnly Property ListeAlsCSVExportieren() As String
        Get
            Return ResourceManager.GetString("ListeAlsCSVExportieren", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property ListeAlsPDFExportieren() As String
        Get
            Return ResourceManager.GetString("ListeAlsPDFExportieren", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ListeDrucken and ListeUndDiagrammDrucken are independent entries.
    ''' </summary>
    Friend ReadOnly Property ListeDrucken() As String
        Get
            Return ResourceManager.GetString("ListeDrucken", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property ListeDruckExport() As String
        Get
            Return ResourceManager.GetString("ListeDruckExport", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Matched by its literal name only.
    ''' </summary>
    Friend ReadOnly Property ListeExportieren() As String
        Get
            Return ResourceManager.GetString("ListeExportieren", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ListePerEMailSenden and ListePerMail are separate keys.
    ''' </summary>
    Friend ReadOnly Property ListePerEMailSenden() As String
        Get
            Return ResourceManager.GetString("ListePerEMailSenden", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property ListePerMail() As String
        Get
            Return ResourceManager.GetString("ListePerMail", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned unformatted.
    ''' </summary>
    Friend ReadOnly Property ListeUndDiagrammDrucken() As String
        Get
            Return ResourceManager.GetString("ListeUndDiagrammDrucken", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ListPartPageSize and ListPartPageSizeToolTip are separate entries.
    ''' </summary>
    Friend ReadOnly Property ListPartPageSize() As String
        Get
            Return ResourceManager.GetString("ListPartPageSize", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property ListPartPageSizeToolTip() As String
        Get
            Return ResourceManager.GetString("ListPartPageSizeToolTip", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ListType and ListTypeAndRefresh are independent keys.
    ''' </summary>
    Friend ReadOnly Property ListType() As String
        Get
            Return ResourceManager.GetString("ListType", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property ListTypeAndRefresh() As String
        Get
            Return ResourceManager.GetString("ListTypeAndRefresh", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The ListType…Description keys are three separate entries.
    ''' </summary>
    Friend ReadOnly Property ListTypeAuskunftDescription() As String
        Get
            Return ResourceManager.GetString("ListTypeAuskunftDescription", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property ListTypeAuswahlDescription() As String
        Get
            Return ResourceManager.GetString("ListTypeAuswahlDescription", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Matched by its full literal name.
    ''' </summary>
    Friend ReadOnly Property ListTypeDescription() As String
        Get
            Return ResourceManager.GetString("ListTypeDescription", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Loading and LoadingPart are separate keys.
    ''' </summary>
    Friend ReadOnly Property Loading() As String
        Get
            Return ResourceManager.GetString("Loading", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property LoadingPart() As String
        Get
            Return ResourceManager.GetString("LoadingPart", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' MandatoryInfo is a plain entry.
    ''' </summary>
    Friend ReadOnly Property MandatoryInfo() As String
        Get
            Return ResourceManager.GetString("MandatoryInfo", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property MaxMultiSelectExceeded() As String
        Get
            ' This is the template for MaxMultiSelectExceededFormat, which passes two arguments.
            Return ResourceManager.GetString("MaxMultiSelectExceeded", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' MaxTreeLevelReached has no Format function, so no level number is inserted.
    ''' </summary>
    Friend ReadOnly Property MaxTreeLevelReached() As String
        Get
            Return ResourceManager.GetString("MaxTreeLevelReached", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' MeldungenVorhanden is returned as stored.
    ''' </summary>
    Friend ReadOnly Property MeldungenVorhanden() As String
        Get
            Return ResourceManager.GetString("MeldungenVorhanden", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' MenuItemCreatePanel and MenuItemRemovePanel are separate keys.
    ''' </summary>
    Friend ReadOnly Property MenuItemCreatePanel() As String
        Get
            Return ResourceManager.GetString("MenuItemCreatePanel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property MenuItemRemovePanel() As String
        Get
            Return ResourceManager.GetString("MenuItemRemovePanel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The key ends in Titel as written; the entry must match that spelling.
    ''' </summary>
    Friend ReadOnly Property MenuItemRestoreTitel() As String
        Get
            Return ResourceManager.GetString("MenuItemRestoreTitel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' MessageListTitle is a plain entry.
    ''' </summary>
    Friend ReadOnly Property MessageListTitle() As String
        Get
            Return ResourceManager.GetString("MessageListTitle", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' MessageMaxPartsAllowed has no Format function, so no number is inserted.
    ''' </summary>
    Friend ReadOnly Property MessageMaxPartsAllowed() As String
        Get
            Return ResourceManager.GetString("MessageMaxPartsAllowed", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' MissingLicense is returned as stored.
    ''' </summary>
    Friend ReadOnly Property MissingLicense() As String
        Get
            Return ResourceManager.GetString("MissingLicense", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Mode is matched by its literal name only.
    ''' </summary>
    Friend ReadOnly Property Mode() As String
        Get
            Return ResourceManager.GetString("Mode", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The ModifierKeyAbbreviation keys for Alt, Control, Shift and Windows are four separate
    ''' entries; nothing here joins them with a key name.
    ''' </summary>
    Friend ReadOnly Property ModifierKeyAbbreviation_Alt() As String
        Get
            Return ResourceManager.GetString("ModifierKeyAbbreviation_Alt", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property ModifierKeyAbbreviation_Control() As String
        Get
            Return ResourceManager.GetString("ModifierKeyAbbreviation_Control", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property ModifierKeyAbbreviation_Shift() As String
        Get
            Return ResourceManager.GetString("ModifierKeyAbbreviation_Shift", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property ModifierKeyAbbreviation_Windows() As String
        Get
            Return ResourceManager.GetString("ModifierKeyAbbreviation_Windows", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' More and MoreItems are separate keys.
    ''' </summary>
    Friend ReadOnly Property More() As String
        Get
            Return ResourceManager.GetString("More", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' MoreDataExisting is a plain entry.
    ''' </summary>
    Friend ReadOnly Property MoreDataExisting() As String
        Get
            Return ResourceManager.GetString("MoreDataExisting", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property MoreItems() As String
        Get
            Return ResourceManager.GetString("MoreItems", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' MoreThanOneRecordReceived and MoreThanOneRecordSelected are separate keys.
    ''' </summary>
    Friend ReadOnly Property MoreThanOneRecordReceived() As String
        Get
            Return ResourceManager.GetString("MoreThanOneRecordReceived", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property MoreThanOneRecordSelected() As String
        Get
            Return ResourceManager.GetString("MoreThanOneRecordSelected", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' MoveDown and MoveUp are separate from LinkMoveDown and LinkMoveUp.
    ''' </summary>
    Friend ReadOnly Property MoveDown() As String
        Get
            Return ResourceManager.GetString("MoveDown", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property MoveUp() As String
        Get
            Return ResourceManager.GetString("MoveUp", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Navigieren is matched by its literal name only.
    ''' </summary>
    Friend ReadOnly Property Navigieren() As String
        Get
            Return ResourceManager.GetString("Navigieren", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' NegativeNotAllowed is returned as stored.
    ''' </summary>
    Friend ReadOnly Property NegativeNotAllowed() As String
        Get
            Return ResourceManager.GetString("NegativeNotAllowed", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' NewElementPlaceholder is a plain text; it is not a format placeholder.
    ''' </summary>
    Friend ReadOnly Property NewElementPlaceholder() As String
        Get
            Return ResourceManager.GetString("NewElementPlaceholder", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' NewRecord and NewRecordNotAllowed are separate keys.
    ''' </summary>
    Friend ReadOnly Property NewRecord() As String
        Get
            Return ResourceManager.GetString("NewRecord", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property NewRecordNotAllowed() As String
        Get
            Return ResourceManager.GetString("NewRecordNotAllowed", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' No is separate from Yes and ConcurrencyErrorYes.
    ''' </summary>
    Friend ReadOnly Property No() As String
        Get
            Return ResourceManager.GetString("No", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The NoData… keys below are three separate entries.
    ''' </summary>
    Friend ReadOnly Property NoDataAvailable() As String
        Get
            Return ResourceManager.GetString("NoDataAvailable", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property NoDataForChart() As String
        Get
            Return ResourceManager.GetString("NoDataForChart", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property NoDataSelected() As String
        Get
            Return ResourceManager.GetString("NoDataSelected", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' NoDragDropMultiSelect is a plain entry.
    ''' </summary>
    Friend ReadOnly Property NoDragDropMultiSelect() As String
        Get
            Return ResourceManager.GetString("NoDragDropMultiSelect", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' NoFilterSelected is separate from NoRecordSelected.
    ''' </summary>
    Friend ReadOnly Property NoFilterSelected() As String
        Get
            Return ResourceManager.GetString("NoFilterSelected", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property NoRecordSelected() As String
        Get
            Return ResourceManager.GetString("NoRecordSelected", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' NoRecordsReceived is returned as stored.
    ''' </summary>
    Friend ReadOnly Property NoRecordsReceived() As String
        Get
            Return ResourceManager.GetString("NoRecordsReceived", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Not_Supported keeps its underscore in the key.
    ''' </summary>
    Friend ReadOnly Property Not_Supported() As String
        Get
            Return ResourceManager.GetString("Not_Supported", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' NotAllDataRowsLoaded has no Format function.
    ''' </summary>
    Friend ReadOnly Property NotAllDataRowsLoaded() As String
        Get
            Return ResourceManager.GetString("NotAllDataRowsLoaded", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' NotDiscard mirrors Discard as its own key.
    ''' </summary>
    Friend ReadOnly Property NotDiscard() As String
        Get
            Return ResourceManager.GetString("NotDiscard", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' NoTrafficLight is a plain entry.
    ''' </summary>
    Friend ReadOnly Property NoTrafficLight() As String
        Get
            Return ResourceManager.GetString("NoTrafficLight", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' NotSave is separate from Save.
    ''' </summary>
    Friend ReadOnly Property NotSave() As String
        Get
            Return ResourceManager.GetString("NotSave", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' NoWatermarkValue, OnlyPdfWatermarkValue and AllwaysWatermarkValue are separate keys.
    ''' </summary>
    Friend ReadOnly Property NoWatermarkValue() As String
        Get
            Return ResourceManager.GetString("NoWatermarkValue", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' NumberOfCategories is a plain text; no number is read from it.
    ''' </summary>
    Friend ReadOnly Property NumberOfCategories() As String
        Get
            Return ResourceManager.GetString("NumberOfCategories", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Ok and CustomEditorLocalizer_OK differ in case as well as prefix.
    ''' </summary>
    Friend ReadOnly Property Ok() As String
        Get
            Return ResourceManager.GetString("Ok", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property OnlyPdfWatermarkValue() As String
        Get
            Return ResourceManager.GetString("OnlyPdfWatermarkValue", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' OpenFileImmediately is a plain entry.
    ''' </summary>
    Friend ReadOnly Property OpenFileImmediately() As String
        Get
            Return ResourceManager.GetString("OpenFileImmediately", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Optionen is matched by its literal name only.
    ''' </summary>
    Friend ReadOnly Property Optionen() As String
        Get
            Return ResourceManager.GetString("Optionen", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Others is returned as stored.
    ''' </summary>
    Friend ReadOnly Property Others() As String
        Get
            Return ResourceManager.GetString("Others", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Page is separate from Page1 to Page5 and from CustomEditorLocalizer_Page.
    ''' </summary>
    Friend ReadOnly Property Page() As String
        Get
            Return ResourceManager.GetString("Page", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The digit is part of the key; no property takes a page number, so a caller picks among Page1
    ''' to Page5 by name.
    ''' </summary>
    Friend ReadOnly Property Page1() As String
        Get
            Return ResourceManager.GetString("Page1", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Page2 is its own entry.
    ''' </summary>
    Friend ReadOnly Property Page2() As String
        Get
            Return ResourceManager.GetString("Page2", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property Page3() As String
        Get
            Return ResourceManager.GetString("Page3", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property Page4() As String
        Get
            Return ResourceManager.GetString("Page4", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Page5 is the highest numbered page key.
    ''' </summary>
    Friend ReadOnly Property Page5() As String
        Get
            Return ResourceManager.GetString("Page5", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' PageLabel1 to PageLabel5 are separate from Page1 to Page5.
    ''' </summary>
    Friend ReadOnly Property PageLabel1() As String
        Get
            Return ResourceManager.GetString("PageLabel1", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property PageLabel2() As String
        Get
            Return ResourceManager.GetString("PageLabel2", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property PageLabel3() As String
        Get
            Return ResourceManager.GetString("PageLabel3", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property PageLabel4() As String
        Get
            Return ResourceManager.GetString("PageLabel4", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' PageLabel5 is the highest numbered label key.
    ''' </summary>
    Friend ReadOnly Property PageLabel5() As String
        Get
            Return ResourceManager.GetString("PageLabel5", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' PaperBinTitle is a plain entry.
    ''' </summary>
    Friend ReadOnly Property PaperBinTitle() As String
        Get
            Return ResourceManager.GetString("PaperBinTitle", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Parameter and Parameter2 are separate keys.
    ''' </summary>
    Friend ReadOnly Property Parameter() As String
        Get
            Return ResourceManager.GetString("Parameter", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property Parameter2() As String
        Get
            Return ResourceManager.GetString("Parameter2", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Parameter2Type and ParameterType are independent entries.
    ''' </summary>
    Friend ReadOnly Property Parameter2Type() As String
        Get
            Return ResourceManager.GetString("Parameter2Type", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property ParameterType() As String
        Get
            Return ResourceManager.GetString("ParameterType", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The Part…Label keys below are separate entries.
    ''' </summary>
    Friend ReadOnly Property PartDescriptionLabel() As String
        Get
            Return ResourceManager.GetString("PartDescriptionLabel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property PartListLabel() As String
        Get
            Return ResourceManager.GetString("PartListLabel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The key is spelt PartNewColumneLabel, and the entry must use the same spelling.
    ''' </summary>
    Friend ReadOnly Property PartNewColumneLabel() As String
        Get
            Return ResourceManager.GetString("PartNewColumneLabel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property PartPreviewLabel() As String
        Get
            Return ResourceManager.GetString("PartPreviewLabel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property PartTargetPageLabel() As String
        Get
            Return ResourceManager.GetString("PartTargetPageLabel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' PdfExport, ExportToPdf and ToPdf are separate keys.
    ''' </summary>
    Friend ReadOnly Property PdfExport() As String
        Get
            Return ResourceManager.GetString("PdfExport", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' PdfFiles is returned as stored.
    ''' </summary>
    Friend ReadOnly Property PdfFiles() As String
        Get
            Return ResourceManager.GetString("PdfFiles", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' PDFPrinterKey is written with upper-case PDF, unlike PdfExport and PdfFiles; a
    ''' case-sensitive lookup must see exactly this spelling.
    ''' </summary>
    Friend ReadOnly Property PDFPrinterKey() As String
        Get
            Return ResourceManager.GetString("PDFPrinterKey", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' PermanentfilterSaveButtonText is a plain entry.
    ''' </summary>
    Friend ReadOnly Property PermanentfilterSaveButtonText() As String
        Get
            Return ResourceManager.GetString("PermanentfilterSaveButtonText", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' PleaseAddLinks, PleaseEnterUrl and PleaseEnterValidValue are separate keys.
    ''' </summary>
    Friend ReadOnly Property PleaseAddLinks() As String
        Get
            Return ResourceManager.GetString("PleaseAddLinks", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property PleaseEnterUrl() As String
        Get
            Return ResourceManager.GetString("PleaseEnterUrl", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property PleaseEnterValidValue() As String
        Get
            Return ResourceManager.GetString("PleaseEnterValidValue", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Predefined is a plain entry.
    ''' </summary>
    Friend ReadOnly Property Predefined() As String
        Get
            Return ResourceManager.GetString("Predefined", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Preview is separate from PartPreviewLabel.
    ''' </summary>
    Friend ReadOnly Property Preview() As String
        Get
            Return ResourceManager.GetString("Preview", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Print is separate from ListeDrucken.
    ''' </summary>
    Friend ReadOnly Property Print() As String
        Get
            Return ResourceManager.GetString("Print", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This is the template for PrintingErrorFormat, which passes one argument.
    ''' </summary>
    Friend ReadOnly Property PrintingError() As String
        Get
            Return ResourceManager.GetString("PrintingError", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Question is a plain entry.
    ''' </summary>
    Friend ReadOnly Property Question() As String
        Get
            Return ResourceManager.GetString("Question", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' RecentItems is returned as stored.
    ''' </summary>
    Friend ReadOnly Property RecentItems() As String
        Get
            Return ResourceManager.GetString("RecentItems", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' RecordLimit has no Format function, unlike RecordLimitMax.
    ''' </summary>
    Friend ReadOnly Property RecordLimit() As String
        Get
            Return ResourceManager.GetString("RecordLimit", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This is the template for RecordLimitMaxFormat, which passes one argument.
    ''' </summary>
    Friend ReadOnly Property RecordLimitMax() As String
        Get
            Return ResourceManager.GetString("RecordLimitMax", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Refresh and Refresh0 are separate keys; the digit is part of the second key.
    ''' </summary>
    Friend ReadOnly Property Refresh() As String
        Get
            Return ResourceManager.GetString("Refresh", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property Refresh0() As String
        Get
            Return ResourceManager.GetString("Refresh0", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' RefreshHelp is a plain entry.
    ''' </summary>
    Friend ReadOnly Property RefreshHelp() As String
        Get
            Return ResourceManager.GetString("RefreshHelp", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property RegisterLoeschenMeldung() As String
        Get
            ' This is the template for RegisterLoeschenMeldungFormat, which passes one argument.
            Return ResourceManager.GetString("RegisterLoeschenMeldung", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' RenameGroup is separate from CustomDockingLocalizer_MenuItemRename.
    ''' </summary>
    Friend ReadOnly Property RenameGroup() As String
        Get
            Return ResourceManager.GetString("RenameGroup", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' One of the four margin title keys.
    ''' </summary>
    Friend ReadOnly Property RightMarginTitle() As String
        Get
            Return ResourceManager.GetString("RightMarginTitle", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This key is matched by its literal name only.
    ''' </summary>
    Friend ReadOnly Property SageAktuellTitel() As String
        Get
            Return ResourceManager.GetString("SageAktuellTitel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Save, SaveAndClose and SaveChangesAndClose are separate keys.
    ''' </summary>
    Friend ReadOnly Property Save() As String
        Get
            Return ResourceManager.GetString("Save", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property SaveAndClose() As String
        Get
            Return ResourceManager.GetString("SaveAndClose", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property SaveBoxText() As String
        Get
            ' This is the template for SaveBoxTextFormat, which passes one argument.
            Return ResourceManager.GetString("SaveBoxText", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' SaveBoxTitle has no Format function.
    ''' </summary>
    Friend ReadOnly Property SaveBoxTitle() As String
        Get
            Return ResourceManager.GetString("SaveBoxTitle", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property SaveChangesAndClose() As String
        Get
            Return ResourceManager.GetString("SaveChangesAndClose", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' SaveChangesQuestion has no Format function, unlike SaveChangesQuestionDetail.
    ''' </summary>
    Friend ReadOnly Property SaveChangesQuestion() As String
        Get
            Return ResourceManager.GetString("SaveChangesQuestion", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property SaveChangesQuestionDetail() As String
        Get
            ' This is the template for SaveChangesQuestionDetailFormat, which passes one argument.
            Return ResourceManager.GetString("SaveChangesQuestionDetail", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' SaveWithWarnings is a plain entry.
    ''' </summary>
    Friend ReadOnly Property SaveWithWarnings() As String
        Get
            Return ResourceManager.GetString("SaveWithWarnings", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Search is separate from CustomEditorLocalizer_LookUpSearch.
    ''' </summary>
    Friend ReadOnly Property Search() As String
        Get
            Return ResourceManager.GetString("Search", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' SearchPanelNullText is separate from the ExcelColumnFilterPopupSearchNullText keys.
    ''' </summary>
    Friend ReadOnly Property SearchPanelNullText() As String
        Get
            Return ResourceManager.GetString("SearchPanelNullText", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Separate from CustomEditorLocalizer_SelectAll.
    ''' </summary>
    Friend ReadOnly Property SelectAll() As String
        Get
            Return ResourceManager.GetString("SelectAll", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Selected is separate from SelectedLinks and LinkSelected.
    ''' </summary>
    Friend ReadOnly Property Selected() As String
        Get
            Return ResourceManager.GetString("Selected", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property SelectedLinks() As String
        Get
            Return ResourceManager.GetString("SelectedLinks", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' SelectionRequiredWarning is a plain entry.
    ''' </summary>
    Friend ReadOnly Property SelectionRequiredWarning() As String
        Get
            Return ResourceManager.GetString("SelectionRequiredWarning", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' SendAsMail is separate from ListePerMail.
    ''' </summary>
    Friend ReadOnly Property SendAsMail() As String
        Get
            Return ResourceManager.GetString("SendAsMail", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' SetFilter is a plain entry.
    ''' </summary>
    Friend ReadOnly Property SetFilter() As String
        Get
            Return ResourceManager.GetString("SetFilter", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Settings is separate from Einstellungen and SettingsOf.
    ''' </summary>
    Friend ReadOnly Property Settings() As String
        Get
            Return ResourceManager.GetString("Settings", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' SettingsOf has no Format function, so any name following it is added by the caller.
    ''' </summary>
    Friend ReadOnly Property SettingsOf() As String
        Get
            Return ResourceManager.GetString("SettingsOf", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Show is separate from Hide.
    ''' </summary>
    Friend ReadOnly Property Show() As String
        Get
            Return ResourceManager.GetString("Show", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Show3D and Show3DCaption are separate keys.
    ''' </summary>
    Friend ReadOnly Property Show3D() As String
        Get
            Return ResourceManager.GetString("Show3D", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property Show3DCaption() As String
        Get
            Return ResourceManager.GetString("Show3DCaption", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ShowAnimation and ShowAnimationCaption are separate keys.
    ''' </summary>
    Friend ReadOnly Property ShowAnimation() As String
        Get
            Return ResourceManager.GetString("ShowAnimation", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property ShowAnimationCaption() As String
        Get
            Return ResourceManager.GetString("ShowAnimationCaption", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Separate from ChooseColumns and HideChooseColumns.
    ''' </summary>
    Friend ReadOnly Property ShowChooseColumns() As String
        Get
            Return ResourceManager.GetString("ShowChooseColumns", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property ShowDetails() As String
        Get
            Return ResourceManager.GetString("ShowDetails", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ShowFilterRow mirrors HideFilterRow as a separate key.
    ''' </summary>
    Friend ReadOnly Property ShowFilterRow() As String
        Get
            Return ResourceManager.GetString("ShowFilterRow", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The grid line and strip line keys below are independent entries; nothing here selects among
    ''' them.
    ''' </summary>
    Friend ReadOnly Property ShowGridLine() As String
        Get
            Return ResourceManager.GetString("ShowGridLine", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property ShowGridLineCaption() As String
        Get
            Return ResourceManager.GetString("ShowGridLineCaption", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property ShowGroupPanel() As String
        Get
            Return ResourceManager.GetString("ShowGroupPanel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property ShowNoGridLine() As String
        Get
            Return ResourceManager.GetString("ShowNoGridLine", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property ShowNoStripLine() As String
        Get
            Return ResourceManager.GetString("ShowNoStripLine", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The Rubrik keys are matched by their literal names.
    ''' </summary>
    Friend ReadOnly Property ShowRubrikAndValueGridLine() As String
        Get
            Return ResourceManager.GetString("ShowRubrikAndValueGridLine", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property ShowRubrikAndValueStripLine() As String
        Get
            Return ResourceManager.GetString("ShowRubrikAndValueStripLine", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property ShowRubrikGridLine() As String
        Get
            Return ResourceManager.GetString("ShowRubrikGridLine", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property ShowRubrikStripLine() As String
        Get
            Return ResourceManager.GetString("ShowRubrikStripLine", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ShowSearchControl mirrors HideSearchControl.
    ''' </summary>
    Friend ReadOnly Property ShowSearchControl() As String
        Get
            Return ResourceManager.GetString("ShowSearchControl", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property ShowStripLine() As String
        Get
            Return ResourceManager.GetString("ShowStripLine", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property ShowStripLineCaption() As String
        Get
            Return ResourceManager.GetString("ShowStripLineCaption", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ShowTotalSummaries mirrors HideTotalSummaries.
    ''' </summary>
    Friend ReadOnly Property ShowTotalSummaries() As String
        Get
            Return ResourceManager.GetString("ShowTotalSummaries", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property ShowValueGridLine() As String
        Get
            Return ResourceManager.GetString("ShowValueGridLine", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property ShowValueStripLine() As String
        Get
            Return ResourceManager.GetString("ShowValueStripLine", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The SingleRefresh keys for Info, Message and Tooltip are three separate entries.
    ''' </summary>
    Friend ReadOnly Property SingleRefreshInfo() As String
        Get
            Return ResourceManager.GetString("SingleRefreshInfo", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property SingleRefreshMessage() As String
        Get
            Return ResourceManager.GetString("SingleRefreshMessage", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property SingleRefreshTooltip() As String
        Get
            Return ResourceManager.GetString("SingleRefreshTooltip", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' SqlTop and SqlTopHelp are plain texts; no SQL is built here.
    ''' </summary>
    Friend ReadOnly Property SqlTop() As String
        Get
            Return ResourceManager.GetString("SqlTop", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property SqlTopHelp() As String
        Get
            Return ResourceManager.GetString("SqlTopHelp", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' StandardPaperSourceValue is a plain entry.
    ''' </summary>
    Friend ReadOnly Property StandardPaperSourceValue() As String
        Get
            Return ResourceManager.GetString("StandardPaperSourceValue", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' StandardPrinterTitle and StandardPrinterValue are separate keys.
    ''' </summary>
    Friend ReadOnly Property StandardPrinterTitle() As String
        Get
            Return ResourceManager.GetString("StandardPrinterTitle", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property StandardPrinterValue() As String
        Get
            Return ResourceManager.GetString("StandardPrinterValue", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The SwitchView keys below are four separate entries.
    ''' </summary>
    Friend ReadOnly Property SwitchView() As String
        Get
            Return ResourceManager.GetString("SwitchView", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property SwitchViewEdit() As String
        Get
            Return ResourceManager.GetString("SwitchViewEdit", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property SwitchViewList() As String
        Get
            Return ResourceManager.GetString("SwitchViewList", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property SwitchViewListEdit() As String
        Get
            Return ResourceManager.GetString("SwitchViewListEdit", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' TabPrinterTitle is a plain entry.
    ''' </summary>
    Friend ReadOnly Property TabPrinterTitle() As String
        Get
            Return ResourceManager.GetString("TabPrinterTitle", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Title is matched by its literal name only.
    ''' </summary>
    Friend ReadOnly Property Title() As String
        Get
            Return ResourceManager.GetString("Title", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ToCsv and ToCSVShort differ in case and are separate keys.
    ''' </summary>
    Friend ReadOnly Property ToCsv() As String
        Get
            Return ResourceManager.GetString("ToCsv", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property ToCSVShort() As String
        Get
            Return ResourceManager.GetString("ToCSVShort", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' TooLessColumns is a plain entry.
    ''' </summary>
    Friend ReadOnly Property TooLessColumns() As String
        Get
            Return ResourceManager.GetString("TooLessColumns", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' TooltipContextMenuNeedsSelection is returned as stored.
    ''' </summary>
    Friend ReadOnly Property TooltipContextMenuNeedsSelection() As String
        Get
            Return ResourceManager.GetString("TooltipContextMenuNeedsSelection", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property TooManyFavoriteFieldsWarning() As String
        Get
            ' This is the template for TooManyFavoriteFieldsWarningFormat, which passes two
            ' arguments.
            Return ResourceManager.GetString("TooManyFavoriteFieldsWarning", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' TooMuchDataPivot is a plain entry.
    ''' </summary>
    Friend ReadOnly Property TooMuchDataPivot() As String
        Get
            Return ResourceManager.GetString("TooMuchDataPivot", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Top is separate from TopMarginTitle and SqlTop.
    ''' </summary>
    Friend ReadOnly Property Top() As String
        Get
            Return ResourceManager.GetString("Top", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property ToPdf() As String
        Get
            Return ResourceManager.GetString("ToPdf", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' One of the four margin title keys.
    ''' </summary>
    Friend ReadOnly Property TopMarginTitle() As String
        Get
            Return ResourceManager.GetString("TopMarginTitle", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Totals is a plain entry.
    ''' </summary>
    Friend ReadOnly Property Totals() As String
        Get
            Return ResourceManager.GetString("Totals", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The TrafficLight keys below are independent texts; nothing here applies a traffic light.
    ''' </summary>
    Friend ReadOnly Property TrafficLightAfterValue() As String
        Get
            Return ResourceManager.GetString("TrafficLightAfterValue", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' TrafficLightAsCellBackground uses a capital B, unlike
    ''' DeactivateTrafficLightAsCellbackground.
    ''' </summary>
    Friend ReadOnly Property TrafficLightAsCellBackground() As String
        Get
            Return ResourceManager.GetString("TrafficLightAsCellBackground", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property TrafficLightAsValue() As String
        Get
            Return ResourceManager.GetString("TrafficLightAsValue", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property TrafficLightBeforeValue() As String
        Get
            Return ResourceManager.GetString("TrafficLightBeforeValue", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property TrafficLightColouredValue() As String
        Get
            Return ResourceManager.GetString("TrafficLightColouredValue", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property TrafficLightForField() As String
        Get
            Return ResourceManager.GetString("TrafficLightForField", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property TrafficLightLabel() As String
        Get
            Return ResourceManager.GetString("TrafficLightLabel", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' TrafficLightLimitGreen and TrafficLightLimitYellow are plain texts; no limit value is read
    ''' here.
    ''' </summary>
    Friend ReadOnly Property TrafficLightLimitGreen() As String
        Get
            Return ResourceManager.GetString("TrafficLightLimitGreen", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property TrafficLightLimitYellow() As String
        Get
            Return ResourceManager.GetString("TrafficLightLimitYellow", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Separate from TrafficLightProperties.
    ''' </summary>
    Friend ReadOnly Property TrafficLightLinkFieldProperties() As String
        Get
            Return ResourceManager.GetString("TrafficLightLinkFieldProperties", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Separate from FilterOn and EnableTrafficLight.
    ''' </summary>
    Friend ReadOnly Property TrafficLightOn() As String
        Get
            Return ResourceManager.GetString("TrafficLightOn", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property TrafficLightProperties() As String
        Get
            Return ResourceManager.GetString("TrafficLightProperties", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property TrafficLightType() As String
        Get
            Return ResourceManager.GetString("TrafficLightType", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Typ is matched by its literal name only.
    ''' </summary>
    Friend ReadOnly Property Typ() As String
        Get
            Return ResourceManager.GetString("Typ", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property UBoundMessage() As String
        Get
            ' This is the template for UBoundMessageFormat, which passes one argument.
            Return ResourceManager.GetString("UBoundMessage", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' UndoChangesAndClose is a plain entry.
    ''' </summary>
    Friend ReadOnly Property UndoChangesAndClose() As String
        Get
            Return ResourceManager.GetString("UndoChangesAndClose", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' UngueltigeEingabeMessage is returned as stored.
    ''' </summary>
    Friend ReadOnly Property UngueltigeEingabeMessage() As String
        Get
            Return ResourceManager.GetString("UngueltigeEingabeMessage", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Update is a plain entry.
    ''' </summary>
    Friend ReadOnly Property Update() As String
        Get
            Return ResourceManager.GetString("Update", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Url and UrlAdvise are separate keys.
    ''' </summary>
    Friend ReadOnly Property Url() As String
        Get
            Return ResourceManager.GetString("Url", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored.
    ''' </summary>
    Friend ReadOnly Property UrlAdvise() As String
        Get
            Return ResourceManager.GetString("UrlAdvise", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' UseDimming is a plain entry.
    ''' </summary>
    Friend ReadOnly Property UseDimming() As String
        Get
            Return ResourceManager.GetString("UseDimming", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' UserDefinedFilter is returned as stored.
    ''' </summary>
    Friend ReadOnly Property UserDefinedFilter() As String
        Get
            Return ResourceManager.GetString("UserDefinedFilter", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' UserSettingToolTip is a plain entry.
    ''' </summary>
    Friend ReadOnly Property UserSettingToolTip() As String
        Get
            Return ResourceManager.GetString("UserSettingToolTip", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property ValidationErrorMaxLength() As String
        Get
            ' This is the template for ValidationErrorMaxLengthFormat, which passes one argument.
            Return ResourceManager.GetString("ValidationErrorMaxLength", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Von is matched by its literal name only.
    ''' </summary>
    Friend ReadOnly Property Von() As String
        Get
            Return ResourceManager.GetString("Von", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' WatermarkTitle is separate from the watermark value keys.
    ''' </summary>
    Friend ReadOnly Property WatermarkTitle() As String
        Get
            Return ResourceManager.GetString("WatermarkTitle", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' WebBrowserNoPreview is a plain entry.
    ''' </summary>
    Friend ReadOnly Property WebBrowserNoPreview() As String
        Get
            Return ResourceManager.GetString("WebBrowserNoPreview", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' WithFilterCriteria is returned as stored.
    ''' </summary>
    Friend ReadOnly Property WithFilterCriteria() As String
        Get
            Return ResourceManager.GetString("WithFilterCriteria", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Yes is separate from ConcurrencyErrorYes.
    ''' </summary>
    Friend ReadOnly Property Yes() As String
        Get
            Return ResourceManager.GetString("Yes", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This key is matched by its literal name only.
    ''' </summary>
    Friend ReadOnly Property ZiehenAusgeblendeteElementeInBereich() As String
        Get
            Return ResourceManager.GetString("ZiehenAusgeblendeteElementeInBereich", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This is the last named property; GetString and the Format functions follow.
    ''' </summary>
    Friend ReadOnly Property Zuruecksetzen() As String
        Get
            Return ResourceManager.GetString("Zuruecksetzen", _resourceCulture)
        End Get
    End Property

#End Region

#Region "Methods"
    
    '''<summary>
    '''  Returns a string for the specified resource number (format str12345).
    '''</summary>
    Friend Function GetString(
            ByVal resourceNumber As Short  _
        ) As String
        
        ' The "#" digit placeholders neither pad nor cut. For example, 42 gives "str42", 7 gives
        ' "str7" rather than "str00007", and 32767, the largest Short, gives "str32767". A
        ' negative number keeps its sign, so -5 gives "str-5". Zero gives just "str", because "#"
        ' prints no lone zero. InvariantCulture keeps the digits and the minus sign the same
        ' whatever the current culture is.
        Dim resourceKey As String =
            "str" + resourceNumber.ToString("#####", Global.System.Globalization.CultureInfo.InvariantCulture)
        
        ' Number-keyed entries go through the same culture-specific manager as the named
        ' properties, so they follow Culture in the same way. With the standard ResourceManager, a
        ' key found in no resource set comes back as Nothing rather than raising an exception.
        Return ResourceManager.GetString(resourceKey, _resourceCulture)
    End Function
    
    ''' <summary>
    ''' One argument is passed, so the BusyTryLater text may use {0} only.
    ''' </summary>
    Friend Function BusyTryLaterFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The text is read through the property at call time, so it follows the Culture in effect
        ' for this call and not for an earlier one.
        Dim msg As String =
            BusyTryLater
        
        ' String.Format formats arg0 with the thread's CurrentCulture, not with Culture. Numbers
        ' and dates in the message can therefore follow a different culture than its words. A
        ' Nothing arg0 is rendered as an empty string. A Nothing template raises
        ' ArgumentNullException, and any format item above {0} raises FormatException. The same
        ' rules hold for every Format function below.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' Two arguments are passed. The Caption_MoveNodes text may use {0} and {1} in any order or not
    ''' at all; {2} or above raises FormatException.
    ''' </summary>
    Friend Function Caption_MoveNodesFormat( _
            ByVal arg0 As Object, _
            ByVal arg1 As Object _
        ) As String
        
        ' The template is read fresh for this call, so a Culture change just before the call takes
        ' effect.
        Dim msg As String =
            Caption_MoveNodes
        
        ' The index, not the order in the text, picks the value. If the text were "Move {0} to
        ' {1}", the arguments 3 and "B" would give "Move 3 to B", and a text "{1} from {0}" would
        ' give "B from 3".
        Return String.Format(msg, arg0, arg1)
    End Function

    ''' <summary>
    ''' This fills {0} and {1} of ConversionErrorBase; a higher index in the text raises
    ''' FormatException.
    ''' </summary>
    Friend Function ConversionErrorBaseFormat( _
            ByVal arg0 As Object, _
            ByVal arg1 As Object _
        ) As String
        
        ' The same template serves every call; only the two arguments differ.
        Dim msg As String =
            ConversionErrorBase
        
        ' A text that uses only {1} is allowed: arg0 is then ignored, and no exception is raised
        ' for an unused argument.
        Return String.Format(msg, arg0, arg1)
    End Function

    ''' <summary>
    ''' One argument is passed; the ConversionErrorInvalidDataType text may reference {0} only.
    ''' </summary>
    Friend Function ConversionErrorInvalidDataTypeFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template comes through ConversionErrorInvalidDataType with the current Culture.
        Dim msg As String =
            ConversionErrorInvalidDataType
        
        ' If arg0 is a Type, its full name is shown, so GetType(String) gives "System.String".
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' This fills {0} and {1} of the grid navigation record text. Both values are formatted with
    ''' the thread's CurrentCulture, not with Culture.
    ''' </summary>
    Friend Function CustomGridControlLocalizer_GridNavigationRecordFormat( _
            ByVal arg0 As Object, _
            ByVal arg1 As Object _
        ) As String
        
        ' The template is read through the property, not cached.
        Dim msg As String =
            CustomGridControlLocalizer_GridNavigationRecord
        
        ' Numbers follow CurrentCulture: if the text were "{0} / {1}", the values 5 and 1234 would
        ' give "5 / 1234" under any culture, and "{1:N0}" would give "1,234" under en-US but
        ' "1.234" under de-DE.
        Return String.Format(msg, arg0, arg1)
    End Function

    ''' <summary>
    ''' One argument is passed; the DataClassFormatErrorBegin text may use {0} only.
    ''' </summary>
    Friend Function DataClassFormatErrorBeginFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is fetched before formatting; a missing entry makes String.Format raise.
        Dim msg As String =
            DataClassFormatErrorBegin
        
        ' A format item can set a width: with "{0,5}" the value 42 becomes three spaces and then
        ' 42, and "{0,-5}" pads on the right instead.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' Two arguments are passed, {0} and {1}. The lower-bound and upper-bound variants below take a
    ''' single argument each.
    ''' </summary>
    Friend Function DataClassFormatErrorBothBoundsExistFormat( _
            ByVal arg0 As Object, _
            ByVal arg1 As Object _
        ) As String
        
        ' The template is read through its property with the current Culture.
        Dim msg As String =
            DataClassFormatErrorBothBoundsExist
        
        ' The two values are independent; passing them in the wrong order swaps where they appear,
        ' and nothing here checks which is the lower one.
        Return String.Format(msg, arg0, arg1)
    End Function

    ''' <summary>
    ''' One argument is passed, so this text may use {0} only, unlike the two-argument
    ''' BothBoundsExist message.
    ''' </summary>
    Friend Function DataClassFormatErrorLowerBoundExistsFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The one-argument template is read through the property.
        Dim msg As String =
            DataClassFormatErrorLowerBoundExists
        
        ' A Decimal keeps its scale, so 12.50D is shown as "12.50" under en-US rather than "12.5".
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' One argument is passed, so this text may use {0} only, unlike the two-argument
    ''' BothBoundsExist message.
    ''' </summary>
    Friend Function DataClassFormatErrorUpperBoundExistsFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            DataClassFormatErrorUpperBoundExists
        
        ' A Double uses the current culture's decimal mark, so 1234.5 appears as "1234.5" under
        ' en-US and "1234,5" under de-DE.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' One argument is passed. If arg0 is a number, it is formatted with the thread's
    ''' CurrentCulture; for example, 1234 may appear with a culture-specific group separator only if
    ''' the template asks for one, such as {0:N0}.
    ''' </summary>
    Friend Function DataRowCountFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through the property.
        Dim msg As String =
            DataRowCount
        
        ' A format specifier works only for IFormattable values: "{0:N0}" with the Integer 1234
        ' gives "1,234" under en-US, but with the string "1234" it gives "1234" unchanged.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' One argument is passed; the DeactivateTrafficLightAsCellbackground text may use {0} only.
    ''' </summary>
    Friend Function DeactivateTrafficLightAsCellbackgroundFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            DeactivateTrafficLightAsCellbackground
        
        ' A Boolean is shown as "True" or "False" whatever the culture, because Boolean formatting
        ' is not culture-dependent.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' One argument is passed; the DeleteBoxText text may use {0} only.
    ''' </summary>
    Friend Function DeleteBoxTextFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            DeleteBoxText
        
        ' To show a literal brace the template must double it: "{{0}}" gives the text {0}, while a
        ' lone "{" raises FormatException.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' One argument is passed; the DeleteRecords text may use {0} only.
    ''' </summary>
    Friend Function DeleteRecordsFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            DeleteRecords
        
        ' With a text such as "{0:D3}", the Integer 7 gives "007"; without a specifier it gives
        ' "7".
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' This fills {0} and {1}; a third format item in the text raises FormatException.
    ''' </summary>
    Friend Function ErrorActiveDefinedByFieldIsNotListfieldFormat( _
            ByVal arg0 As Object, _
            ByVal arg1 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            ErrorActiveDefinedByFieldIsNotListfield
        
        ' The same index may appear more than once: a text using {0} twice prints arg0 twice, and
        ' arg1 is still available.
        Return String.Format(msg, arg0, arg1)
    End Function

    ''' <summary>
    ''' This fills {0} and {1}; a third format item in the text raises FormatException.
    ''' </summary>
    Friend Function ErrorActiveDefinedByFieldIsNotRowfieldFormat( _
            ByVal arg0 As Object, _
            ByVal arg1 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            ErrorActiveDefinedByFieldIsNotRowfield
        
        ' Nothing for either argument prints nothing in its place, so the text around it is still
        ' shown.
        Return String.Format(msg, arg0, arg1)
    End Function

    ''' <summary>
    ''' This fills {0} and {1} of ErrorColumnDoesNotExistInDataReference.
    ''' </summary>
    Friend Function ErrorColumnDoesNotExistInDataReferenceFormat( _
            ByVal arg0 As Object, _
            ByVal arg1 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            ErrorColumnDoesNotExistInDataReference
        
        ' DBNull.Value as an argument also prints as an empty string, because DBNull.ToString
        ' returns an empty string.
        Return String.Format(msg, arg0, arg1)
    End Function

    ''' <summary>
    ''' One argument is passed; the ErrorCopyRecord text may use {0} only.
    ''' </summary>
    Friend Function ErrorCopyRecordFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            ErrorCopyRecord
        
        ' If the caller passes an Exception object rather than its Message, ToString puts the type
        ' name, the message and any stack trace into the text.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' This fills {0} and {1} of ErrorFieldDoesNotExistInDialog.
    ''' </summary>
    Friend Function ErrorFieldDoesNotExistInDialogFormat( _
            ByVal arg0 As Object, _
            ByVal arg1 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            ErrorFieldDoesNotExistInDialog
        
        ' Because arg0 and arg1 are typed Object, a value type such as an Integer is boxed before
        ' formatting; its formatting is the same as if passed directly.
        Return String.Format(msg, arg0, arg1)
    End Function

    ''' <summary>
    ''' This fills {0} and {1} of ErrorFieldDoesNotExistInModel.
    ''' </summary>
    Friend Function ErrorFieldDoesNotExistInModelFormat( _
            ByVal arg0 As Object, _
            ByVal arg1 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            ErrorFieldDoesNotExistInModel
        
        ' A string argument is inserted exactly, braces and all; only the template is parsed for
        ' format items.
        Return String.Format(msg, arg0, arg1)
    End Function

    ''' <summary>
    ''' One argument is passed; the ErrorFieldDoesNotExists text may use {0} only.
    ''' </summary>
    Friend Function ErrorFieldDoesNotExistsFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            ErrorFieldDoesNotExists
        
        ' An enumeration value is shown by name, so DayOfWeek.Monday gives "Monday".
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' This fills {0} and {1} of ErrorFieldForContextMenuNotInPart.
    ''' </summary>
    Friend Function ErrorFieldForContextMenuNotInPartFormat( _
            ByVal arg0 As Object, _
            ByVal arg1 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            ErrorFieldForContextMenuNotInPart
        
        ' The two values fill {0} and {1} in the order passed; a text with neither placeholder
        ' returns unchanged.
        Return String.Format(msg, arg0, arg1)
    End Function

    ''' <summary>
    ''' One argument is passed; the ErrorFieldHasNoEntries text may use {0} only.
    ''' </summary>
    Friend Function ErrorFieldHasNoEntriesFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            ErrorFieldHasNoEntries
        
        ' Because arg0 is typed Object, an array passed here is one argument, so an Object array
        ' prints as "System.Object[]" rather than filling {0}, {1} and so on.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' One argument is passed; the ErrorFieldIsNotComboBox text may use {0} only.
    ''' </summary>
    Friend Function ErrorFieldIsNotComboBoxFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            ErrorFieldIsNotComboBox
        
        ' A boxed Nullable without a value arrives as Nothing, so it prints as an empty string.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' One argument is passed; the ErrorFieldIsNotDataReference text may use {0} only.
    ''' </summary>
    Friend Function ErrorFieldIsNotDataReferenceFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            ErrorFieldIsNotDataReference
        
        ' A negative Integer keeps its sign from the current culture, so -3 gives "-3" under
        ' en-US.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' This is the only Format function with four arguments, which is why it builds an array
    ''' instead of calling a fixed overload.
    ''' </summary>
    Friend Function ErrorFieldValueDoesNotExistInDataReferenceFormat( _
            ByVal arg0 As Object, _
            ByVal arg1 As Object, _
            ByVal arg2 As Object, _
            ByVal arg3 As Object _
        ) As String
        
        ' The template is read before the array is filled. A Nothing template still raises
        ' ArgumentNullException in String.Format, not here.
        Dim msg As String =
            ErrorFieldValueDoesNotExistInDataReference
        
        ' Dim args(3) sets the upper bound, not the length, so the array has four slots, indices 0
        ' to 3. An array is needed because the fixed String.Format overloads take at most three
        ' arguments; four have to go through the ParamArray overload.
        Dim args(3) As Object
        ' Each argument goes to the slot with its own index, so arg0 fills {0} and arg3 fills {3};
        ' a swap here would swap the values in the message.
        args(0) = arg0
        args(1) = arg1
        args(2) = arg2
        ' This fills the last slot; the array length of four is what limits the template to {0}
        ' through {3}.
        args(3) = arg3
        
        ' Format items {0} to {3} are valid in this template. {4} or higher raises
        ' FormatException. Nothing in any slot is rendered as an empty string.
        Return String.Format(msg, args)
    End Function

    ''' <summary>
    ''' This fills {0} and {1} of ErrorMetadataFunctionNotFound.
    ''' </summary>
    Friend Function ErrorMetadataFunctionNotFoundFormat( _
            ByVal arg0 As Object, _
            ByVal arg1 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            ErrorMetadataFunctionNotFound
        
        ' With a text such as "{0} ({1})", the values "Calc" and 2 give "Calc (2)"; swapping the
        ' arguments swaps them in the output.
        Return String.Format(msg, arg0, arg1)
    End Function

    ''' <summary>
    ''' This fills {0} and {1} of ErrorOnExecuteFunctionName. The plain ErrorOnExecuteFunction entry
    ''' has no Format function and is used as it stands.
    ''' </summary>
    Friend Function ErrorOnExecuteFunctionNameFormat( _
            ByVal arg0 As Object, _
            ByVal arg1 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            ErrorOnExecuteFunctionName
        
        ' An unused argument is ignored: a text using only {0} still accepts arg1 without error.
        Return String.Format(msg, arg0, arg1)
    End Function

    ''' <summary>
    ''' One argument is passed; the ErrorOnExecuteMacro text may use {0} only.
    ''' </summary>
    Friend Function ErrorOnExecuteMacroFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            ErrorOnExecuteMacro
        
        ' If arg0 is a string holding braces, they are copied as they stand, since only the
        ' template is parsed.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' One argument is passed; the ErrorOnReplacePlaceHolderField text may use {0} only.
    ''' </summary>
    Friend Function ErrorOnReplacePlaceHolderFieldFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            ErrorOnReplacePlaceHolderField
        
        ' A width item such as "{0,-10}" pads arg0 on the right to ten characters; a longer value
        ' is not cut.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' One argument is passed; the ErrorOnSolveExpression text may use {0} only.
    ''' </summary>
    Friend Function ErrorOnSolveExpressionFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            ErrorOnSolveExpression
        
        ' If arg0 is an Exception, its whole ToString is inserted, not just the message.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' One argument is passed; the ErrorOnSolveExpressionForField text may use {0} only.
    ''' </summary>
    Friend Function ErrorOnSolveExpressionForFieldFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            ErrorOnSolveExpressionForField
        
        ' Nothing as arg0 leaves an empty gap in the text instead of raising.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' One argument is passed; the FieldCanNotFocussed text may use {0} only.
    ''' </summary>
    Friend Function FieldCanNotFocussedFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            FieldCanNotFocussed
        
        ' The value is formatted with CurrentCulture even when Culture has been set to another
        ' culture.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' One argument is passed; the FunctionExecMsg1 text may use {0} only.
    ''' </summary>
    Friend Function FunctionExecMsg1Format( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            FunctionExecMsg1
        
        ' A Long such as 9000000000 is printed in full with no separators unless the text asks for
        ' "{0:N0}".
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' One argument is passed; the FunctionExecMsg2 text may use {0} only.
    ''' </summary>
    Friend Function FunctionExecMsg2Format( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            FunctionExecMsg2
        
        ' Only {0} is valid; a {1} in this text raises FormatException, even though
        ' FunctionExecMsg1Format works the same way.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' One argument is passed; the FunctionExecTitle text may use {0} only.
    ''' </summary>
    Friend Function FunctionExecTitleFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            FunctionExecTitle
        
        ' If arg0 is an object without its own ToString, its full type name is printed.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' One argument is passed; the GenerateNewKey text may use {0} only.
    ''' </summary>
    Friend Function GenerateNewKeyFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            GenerateNewKey
        
        ' With "{0:D5}", the Integer 42 gives "00042"; "D" applies only to integral types and
        ' raises FormatException for a Double.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' Two arguments are passed, {0} and {1}. The InSameColumn variant of Avg takes only one.
    ''' </summary>
    Friend Function GridControlStringId_DefaultGroupColumnSummaryFormatString_AvgFormat( _
            ByVal arg0 As Object, _
            ByVal arg1 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            GridControlStringId_DefaultGroupColumnSummaryFormatString_Avg
        
        ' With a text like "{0}: {1:N2}", the values "A" and 2.5 give "A: 2.50" under en-US and
        ' "A: 2,50" under de-DE.
        Return String.Format(msg, arg0, arg1)
    End Function

    ''' <summary>
    ''' Two arguments are passed, {0} and {1}. The InSameColumn variant of Count takes only one.
    ''' </summary>
    Friend Function GridControlStringId_DefaultGroupColumnSummaryFormatString_CountFormat( _
            ByVal arg0 As Object, _
            ByVal arg1 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            GridControlStringId_DefaultGroupColumnSummaryFormatString_Count
        
        ' A count passed as an Integer ignores a decimal-places specifier such as N0 only if the
        ' specifier asks for none; "{1:N2}" with 3 would give "3.00" under en-US.
        Return String.Format(msg, arg0, arg1)
    End Function

    ''' <summary>
    ''' Two arguments are passed, {0} and {1}. The InSameColumn variant of Max takes only one.
    ''' </summary>
    Friend Function GridControlStringId_DefaultGroupColumnSummaryFormatString_MaxFormat( _
            ByVal arg0 As Object, _
            ByVal arg1 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            GridControlStringId_DefaultGroupColumnSummaryFormatString_Max
        
        ' A DateTime argument is formatted by CurrentCulture, so its short form can differ between
        ' two users with different cultures.
        Return String.Format(msg, arg0, arg1)
    End Function

    ''' <summary>
    ''' Two arguments are passed, {0} and {1}. The InSameColumn variant of Min takes only one.
    ''' </summary>
    Friend Function GridControlStringId_DefaultGroupColumnSummaryFormatString_MinFormat( _
            ByVal arg0 As Object, _
            ByVal arg1 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            GridControlStringId_DefaultGroupColumnSummaryFormatString_Min
        
        ' Both values are formatted independently; a Nothing in either slot leaves only that slot
        ' empty.
        Return String.Format(msg, arg0, arg1)
    End Function

    ''' <summary>
    ''' Two arguments are passed, {0} and {1}, the same as the other group column summary templates.
    ''' </summary>
    Friend Function GridControlStringId_DefaultGroupColumnSummaryFormatString_SumFormat( _
            ByVal arg0 As Object, _
            ByVal arg1 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            GridControlStringId_DefaultGroupColumnSummaryFormatString_Sum
        
        ' A large Double such as 1E+20 is printed in exponential form unless the text gives a
        ' format such as "{1:N0}".
        Return String.Format(msg, arg0, arg1)
    End Function

    ''' <summary>
    ''' One argument is passed. The text may use {0} only, unlike the two-argument group column Avg
    ''' template.
    ''' </summary>
    Friend Function GridControlStringId_DefaultGroupColumnSummaryFormatStringInSameColumn_AvgFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            GridControlStringId_DefaultGroupColumnSummaryFormatStringInSameColumn_Avg
        
        ' Only {0} is valid here; a text copied from the two-argument Avg template that uses {1}
        ' would raise FormatException.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' One argument is passed. The text may use {0} only, unlike the two-argument group column
    ''' Count template.
    ''' </summary>
    Friend Function GridControlStringId_DefaultGroupColumnSummaryFormatStringInSameColumn_CountFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            GridControlStringId_DefaultGroupColumnSummaryFormatStringInSameColumn_Count
        
        ' An Integer count prints with no separators unless the text asks for "{0:N0}", which
        ' gives "1,234" for 1234 under en-US.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' One argument is passed. The text may use {0} only, unlike the two-argument group column Max
    ''' template.
    ''' </summary>
    Friend Function GridControlStringId_DefaultGroupColumnSummaryFormatStringInSameColumn_MaxFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            GridControlStringId_DefaultGroupColumnSummaryFormatStringInSameColumn_Max
        
        ' Only {0} may appear; any other index raises FormatException.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' One argument is passed. The text may use {0} only, unlike the two-argument group column Min
    ''' template.
    ''' </summary>
    Friend Function GridControlStringId_DefaultGroupColumnSummaryFormatStringInSameColumn_MinFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            GridControlStringId_DefaultGroupColumnSummaryFormatStringInSameColumn_Min
        
        ' Nothing as arg0 yields an empty slot rather than an error.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' Two arguments are passed, {0} and {1}.
    ''' </summary>
    Friend Function GridControlStringId_DefaultGroupSummaryFormatString_AvgFormat( _
            ByVal arg0 As Object, _
            ByVal arg1 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            GridControlStringId_DefaultGroupSummaryFormatString_Avg
        
        ' The two values fill {0} and {1} in the order passed, whatever order they take in the
        ' text.
        Return String.Format(msg, arg0, arg1)
    End Function

    ''' <summary>
    ''' This passes a single argument, while the Avg, Max, Min and Sum group summary functions pass
    ''' two, and the total summary Count function also passes two. Its text must not use {1}.
    ''' </summary>
    Friend Function GridControlStringId_DefaultGroupSummaryFormatString_CountFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            GridControlStringId_DefaultGroupSummaryFormatString_Count
        
        ' A {1} copied from the Avg, Max, Min or Sum text would raise FormatException here, since
        ' only one argument is passed.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' Two arguments are passed, {0} and {1}.
    ''' </summary>
    Friend Function GridControlStringId_DefaultGroupSummaryFormatString_MaxFormat( _
            ByVal arg0 As Object, _
            ByVal arg1 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            GridControlStringId_DefaultGroupSummaryFormatString_Max
        
        ' Format items may carry alignment and format together, as in "{1,8:N1}", which
        ' right-aligns 3.14 to eight characters as "3.1" under en-US.
        Return String.Format(msg, arg0, arg1)
    End Function

    ''' <summary>
    ''' Two arguments are passed, {0} and {1}.
    ''' </summary>
    Friend Function GridControlStringId_DefaultGroupSummaryFormatString_MinFormat( _
            ByVal arg0 As Object, _
            ByVal arg1 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            GridControlStringId_DefaultGroupSummaryFormatString_Min
        
        ' The value is formatted by CurrentCulture, not by Culture.
        Return String.Format(msg, arg0, arg1)
    End Function

    ''' <summary>
    ''' Two arguments are passed, {0} and {1}.
    ''' </summary>
    Friend Function GridControlStringId_DefaultGroupSummaryFormatString_SumFormat( _
            ByVal arg0 As Object, _
            ByVal arg1 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            GridControlStringId_DefaultGroupSummaryFormatString_Sum
        
        ' A Decimal sum keeps its scale, so 10.00D prints as "10.00".
        Return String.Format(msg, arg0, arg1)
    End Function

    ''' <summary>
    ''' Two arguments are passed, {0} and {1}. The InSameColumn variant takes one.
    ''' </summary>
    Friend Function GridControlStringId_DefaultTotalSummaryFormatString_AvgFormat( _
            ByVal arg0 As Object, _
            ByVal arg1 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            GridControlStringId_DefaultTotalSummaryFormatString_Avg
        
        ' Both values are formatted with CurrentCulture; Culture only picks the template text.
        Return String.Format(msg, arg0, arg1)
    End Function

    ''' <summary>
    ''' Two arguments are passed, {0} and {1}. This differs from the group summary Count function,
    ''' which passes one.
    ''' </summary>
    Friend Function GridControlStringId_DefaultTotalSummaryFormatString_CountFormat( _
            ByVal arg0 As Object, _
            ByVal arg1 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            GridControlStringId_DefaultTotalSummaryFormatString_Count
        
        ' Two arguments are passed, so a {1} that would fail in the group summary Count text is
        ' valid here.
        Return String.Format(msg, arg0, arg1)
    End Function

    ''' <summary>
    ''' Two arguments are passed, {0} and {1}. The InSameColumn variant takes one.
    ''' </summary>
    Friend Function GridControlStringId_DefaultTotalSummaryFormatString_MaxFormat( _
            ByVal arg0 As Object, _
            ByVal arg1 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            GridControlStringId_DefaultTotalSummaryFormatString_Max
        
        ' An unused argument is ignored, so a text with only {1} still works.
        Return String.Format(msg, arg0, arg1)
    End Function

    ''' <summary>
    ''' Two arguments are passed, {0} and {1}. The InSameColumn variant takes one.
    ''' </summary>
    Friend Function GridControlStringId_DefaultTotalSummaryFormatString_MinFormat( _
            ByVal arg0 As Object, _
            ByVal arg1 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            GridControlStringId_DefaultTotalSummaryFormatString_Min
        
        ' A Nothing value leaves its slot empty rather than raising.
        Return String.Format(msg, arg0, arg1)
    End Function

    ''' <summary>
    ''' Two arguments are passed, {0} and {1}.
    ''' </summary>
    Friend Function GridControlStringId_DefaultTotalSummaryFormatString_SumFormat( _
            ByVal arg0 As Object, _
            ByVal arg1 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            GridControlStringId_DefaultTotalSummaryFormatString_Sum
        
        ' With "{1:N0}", the sum 1234567 gives "1,234,567" under en-US and "1.234.567" under
        ' de-DE.
        Return String.Format(msg, arg0, arg1)
    End Function

    ''' <summary>
    ''' One argument is passed; the text may use {0} only.
    ''' </summary>
    Friend Function GridControlStringId_DefaultTotalSummaryFormatStringInSameColumn_AvgFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            GridControlStringId_DefaultTotalSummaryFormatStringInSameColumn_Avg
        
        ' Only {0} is valid; a {1} raises FormatException.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' One argument is passed; the text may use {0} only.
    ''' </summary>
    Friend Function GridControlStringId_DefaultTotalSummaryFormatStringInSameColumn_CountFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            GridControlStringId_DefaultTotalSummaryFormatStringInSameColumn_Count
        
        ' An Integer prints plainly; "{0:N0}" adds group separators from CurrentCulture.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' One argument is passed; the text may use {0} only.
    ''' </summary>
    Friend Function GridControlStringId_DefaultTotalSummaryFormatStringInSameColumn_MaxFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            GridControlStringId_DefaultTotalSummaryFormatStringInSameColumn_Max
        
        ' A single value fills every {0} in the text.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' One argument is passed; the text may use {0} only.
    ''' </summary>
    Friend Function GridControlStringId_DefaultTotalSummaryFormatStringInSameColumn_MinFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            GridControlStringId_DefaultTotalSummaryFormatStringInSameColumn_Min
        
        ' A Nothing value leaves an empty gap in the text.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' Three arguments are passed, so {0}, {1} and {2} are available to the text; {3} raises
    ''' FormatException.
    ''' </summary>
    Friend Function GridControlStringId_MenuColumnGroupSummarySortFormatFormat( _
            ByVal arg0 As Object, _
            ByVal arg1 As Object, _
            ByVal arg2 As Object _
        ) As String
        
        ' The template is read through its property with the current Culture.
        Dim msg As String =
            GridControlStringId_MenuColumnGroupSummarySortFormat
        
        ' Three arguments is the most that a fixed String.Format overload accepts. A fourth would
        ' need an Object array, as in ErrorFieldValueDoesNotExistInDataReferenceFormat.
        Return String.Format(msg, arg0, arg1, arg2)
    End Function

    ''' <summary>
    ''' One argument is passed; the TotalSummaryEditorFormCaption text may use {0} only.
    ''' </summary>
    Friend Function GridControlStringId_TotalSummaryEditorFormCaptionFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            GridControlStringId_TotalSummaryEditorFormCaption
        
        ' The caption value is inserted as its ToString; for a string it is copied exactly.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' One argument is passed; the InvalidMetadataFieldNotInList text may use {0} only.
    ''' </summary>
    Friend Function InvalidMetadataFieldNotInListFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            InvalidMetadataFieldNotInList
        
        ' A field name passed here is copied as it stands, including any braces.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' One argument is passed; the InvalidMetadataFilterTypeDoesntMatchDatatype text may use {0}
    ''' only.
    ''' </summary>
    Friend Function InvalidMetadataFilterTypeDoesntMatchDatatypeFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            InvalidMetadataFilterTypeDoesntMatchDatatype
        
        ' If arg0 is a Type, its full name such as "System.Int32" is printed.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' One argument is passed; the InvalidMetadataParameterIncomplete text may use {0} only.
    ''' </summary>
    Friend Function InvalidMetadataParameterIncompleteFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            InvalidMetadataParameterIncomplete
        
        ' Only one value is inserted; a text naming more placeholders raises FormatException.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' One argument is passed; the InvalidUrl text may use {0} only. Braces inside arg0 itself are
    ''' copied as they are and are not read as format items.
    ''' </summary>
    Friend Function InvalidUrlFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            InvalidUrl
        
        ' A Uri object is printed through its ToString, so the text shows the form that ToString
        ' gives, not necessarily the exact input string.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' One argument is passed. A numeric bound is formatted with the thread's CurrentCulture unless
    ''' the template gives a format of its own.
    ''' </summary>
    Friend Function LBoundMessageFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            LBoundMessage
        
        ' With "{0:N2}", the bound 0.5 gives "0.50" under en-US and "0,50" under de-DE.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' This fills {0} and {1} of MaxMultiSelectExceeded.
    ''' </summary>
    Friend Function MaxMultiSelectExceededFormat( _
            ByVal arg0 As Object, _
            ByVal arg1 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            MaxMultiSelectExceeded
        
        ' With a text such as "{0} of {1}", the values 12 and 10 give "12 of 10"; nothing here
        ' compares the two numbers.
        Return String.Format(msg, arg0, arg1)
    End Function

    ''' <summary>
    ''' One argument is passed; the PrintingError text may use {0} only.
    ''' </summary>
    Friend Function PrintingErrorFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            PrintingError
        
        ' Passing an Exception inserts its full ToString, including the stack trace if one exists.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' One argument is passed. A numeric limit is formatted with the thread's CurrentCulture.
    ''' </summary>
    Friend Function RecordLimitMaxFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            RecordLimitMax
        
        ' An Integer limit of 10000 prints as "10000" unless the text asks for "{0:N0}", which
        ' gives "10,000" under en-US.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' One argument is passed; the RegisterLoeschenMeldung text may use {0} only.
    ''' </summary>
    Friend Function RegisterLoeschenMeldungFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            RegisterLoeschenMeldung
        
        ' A string argument is copied as it is; braces in it are not treated as format items.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' One argument is passed; the SaveBoxText text may use {0} only.
    ''' </summary>
    Friend Function SaveBoxTextFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            SaveBoxText
        
        ' Nothing as arg0 leaves an empty slot in the text.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' One argument is passed; the SaveChangesQuestionDetail text may use {0} only.
    ''' </summary>
    Friend Function SaveChangesQuestionDetailFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            SaveChangesQuestionDetail
        
        ' Only {0} is valid; the plain SaveChangesQuestion text is never formatted.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' This fills {0} and {1} of TooManyFavoriteFieldsWarning.
    ''' </summary>
    Friend Function TooManyFavoriteFieldsWarningFormat( _
            ByVal arg0 As Object, _
            ByVal arg1 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            TooManyFavoriteFieldsWarning
        
        ' With a text such as "{0} / {1}", the values 11 and 10 give "11 / 10"; the order passed
        ' decides which number appears where.
        Return String.Format(msg, arg0, arg1)
    End Function

    ''' <summary>
    ''' One argument is passed. A numeric bound is formatted with the thread's CurrentCulture, as in
    ''' LBoundMessageFormat.
    ''' </summary>
    Friend Function UBoundMessageFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            UBoundMessage
        
        ' A negative bound such as -5 keeps its minus sign from CurrentCulture, giving "-5" under
        ' en-US.
        Return String.Format(msg, arg0)
    End Function

    ''' <summary>
    ''' One argument is passed. A numeric length is formatted with the thread's CurrentCulture.
    ''' </summary>
    Friend Function ValidationErrorMaxLengthFormat( _
            ByVal arg0 As Object _
        ) As String
        
        ' The template is read through its property.
        Dim msg As String =
            ValidationErrorMaxLength
        
        ' With "{0:N0}", a length of 4000 gives "4,000" under en-US and "4.000" under de-DE;
        ' without a specifier it gives "4000".
        Return String.Format(msg, arg0)
    End Function
    
#End Region
    
End Module
End Namespace
