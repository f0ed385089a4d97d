' Holds the controller's shared settings and name strings: cache and autocomplete limits, hook
' names and field names, configuration function names, and the layout group names of the data-edit
' page. A VB Module with no access modifier is Friend, so these members are visible only inside
' this assembly. Inside the assembly they can be used without the module name as a prefix. Most
' entries are compile-time constants. A few entries are ReadOnly or writable fields instead.
Imports Renlarex.Shared.Presentation.Infrastructure


Module Constants

    ''' <summary>
    ''' This is ReadOnly rather than Const because VB only allows Const for primitive types and
    ''' strings, not for a TimeSpan; the value is 15 seconds.
    ''' </summary>
    Public ReadOnly DataReferenceCacheTime As TimeSpan = TimeSpan.FromSeconds(15)
    ''' <summary>
    ''' The three autocomplete values are plain integers whose units are set by the code that reads
    ''' them, not here.
    ''' </summary>
    Public Const AutoCompleteThreshold As Integer = 2
    Public Const AutoCompleteDelayTime As Integer = 500
    Public Const AutoCompleteMaxEntryCount As Integer = 10
    Public Const RecentlistMaxEntryCount As Integer = 16

    ''' <summary>
    ''' This is a function name held as a string, so it is looked up by its exact text.
    ''' </summary>
    Public Const GenerateNewKeyFunctionName As String = "GenerateNewKey"

    Public Const DataClassSwitchingSize As Integer = 300
    Public Const MasterDetailDelayTime As Integer = 500
    Public Const LineHeightInPixel As Integer = 30

    ''' <summary>
    ''' Each hook group starts with the hook name, followed by the field, button and group names
    ''' that belong to that hook.
    ''' </summary>
    Public Const HookNameErfassung As String = "Erfassung"
    Public Const HookErfassungCheckboxField As String = "IstAbschlussEndgueltig"
    Public Const HookErfassungCheckboxButton As String = "Abschluss"
    Public Const HookErfassungPosGroup As String = "Positionssummengruppe"
    Public Const HookErfassungPosSumField As String = "Positionssumme"

    ''' <summary>
    ''' These names are used by the extended printer control hook; the first-page printer names come
    ''' in two forms, one for a user-defined printer and one for the standard printer.
    ''' </summary>
    Public Const HookNameErweiterteDruckersteuerung As String = "ErweiterteDruckersteuerung"
    Public Const HookErweiterteDruckersteuerung_BenutzerGroup As String = "BenutzerZuordnung"
    Public Const HookDruckerauswahl As String = "dtrDrucker"
    Public Const HookPapierschacht As String = "dtrPapierschacht"
    Public Const UserDefPrinterFirstPage As String = "BenutzerDruckerErsteSeite"
    Public Const StandardDefPrinterFirstPage As String = "StandardDruckerErsteSeite"

    ''' <summary>
    ''' The posting-entry hook pairs a matchcode field and a balance-info field for each side of the
    ''' booking, debit and credit.
    ''' </summary>
    Public Const HookNameBuchungserfassung As String = "Buchungserfassung"
    Public Const HookBuchungserfassungSollMatchcode As String = "KontoSollMatchcode"
    Public Const HookBuchungserfassungSollSaldo As String = "KontoSollSaldoInfo"
    Public Const HookBuchungserfassungHabenMatchcode As String = "KontoHabenMatchcode"
    Public Const HookBuchungserfassungHabenSaldo As String = "KontoHabenSaldoInfo"


#Region "Configuration"

    ''' <summary>
    ''' Unlike the constants around them, these three are writable public fields, so any code in the
    ''' assembly can change the filter function name and the two wildcard characters at run time.
    ''' </summary>
    Public FilterCustomFunctionnameLike As String = "Like"
    Public WildcardAnyString As String = "%"
    Public WildcardAnySingleChar As String = "_"

    ''' <summary>
    ''' These strings equal the names of the configuration functions. The two
    ''' literals below are matched by their exact text.
    ''' </summary>
    Public Const Functionname_CacheViewInMemoryConfiguration As String = "CacheViewInMemoryConfiguration"
    Public Const Functionname_FieldTabConfiguration As String = "FieldTabConfiguration"
    Public Const Functionname_ButtonDefinition As String = "ButtonDefinition"
    Public Const Functionname_ListConfiguration As String = "ListConfigration"
    Public Const Functionname_ListColumnConfiguration As String = "ListColumnConfigration"

    ''' <summary>
    ''' These are list option names that sit beside the list configuration function names.
    ''' </summary>
    Public Const Functionname_ListShowSearchControl As String = "ShowSearchControl"
    Public Const Functionname_ListShowFilterRow As String = "ShowFilterRow"
    Public Const Functionname_ListShowGroupPanel As String = "ShowGroupPanel"
    Public Const Functionname_ListShowTotalSummaries As String = "ShowTotalSummaries"

    ''' <summary>
    ''' These are the names of the cancel and save functions, each carrying the suffix "_HardCoded".
    ''' </summary>
    Public Const Functionname_Cancel As String = "Cancel_HardCoded"
    Public Const Functionname_Save As String = "Save_HardCoded"

    ''' <summary>
    ''' These are fixed fragments combined with other names to form panel, detail page and field
    ''' group names, plus the prefix used for automatic groups.
    ''' </summary>
    Public Const PanelNameSuffix As String = "_Page"
    Public Const DetailGroupNameSuffix As String = "_DetailPage"
    Public Const GroupNameSuffix As String = "_Feldgruppe"
    Public Const GroupnamePraefix_Automatic As String = "AutomaticGroup"

    Public Const FieldnameBelegNrKlartext As String = "BelegnummerFormatiert"
    Public Const FieldnameBelegartKlartext As String = "Belegart"

#End Region

#Region " UFACC-2905: Datensatzbezogene Gliederung soll statisch werden "

    ''' <summary>
    ''' These are fixed names for the root groups of the data-edit document and for the main, detail
    ''' and splitter groups of each page.
    ''' </summary>
    Public Const LayoutGroupName_DataEdit_DocumentGroup_LayoutRoot As String = "LayoutRoot"
    Public Const LayoutGroupName_DataEdit_DocumentGroup_LayoutRootGroup As String = "LayoutRootGroup"

    Public Const LayoutGroupName_DataEdit_Page_MainGroup As String = "MainGroup"
    Public Const LayoutGroupName_DataEdit_Page_DetailGroup As String = "DetailGroup"
    Public Const LayoutGroupName_DataEdit_Page_DetailSplitterGroup As String = "DetailSplitterGroup"
    Public Const LayoutGroupName_DataEdit_Page_DetailSplitterItem As String = "DetailSplitterItem"

#End Region


#Region " Dialogs "
    'UFACC-323
    Public Const BitmapFolder As [String] = "Bitmaps\UI"
    ''' <summary>
    ''' The folder is a relative path written with a Windows backslash separator, and the extension
    ''' includes its leading dot.
    ''' </summary>
    Public Const BitmapExtension As [String] = ".png"

#End Region

End Module
