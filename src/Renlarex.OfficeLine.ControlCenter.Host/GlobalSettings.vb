''' <summary>
''' Constants shared across the control center host.
''' </summary>
Public Class GlobalSettings

    ''' <summary>
    ''' The maximum pages for a host
    ''' </summary>
    Public Const MaxHostPages As Int16 = 5

    ''' <summary>
    ''' The default width for the dialogs and drilldowns.
    ''' </summary>
    Public Const DefaultWidth As Integer = 650

    ''' <summary>
    ''' The default height for the dialogs and drilldowns.
    ''' </summary>
    Public Const DefaultHeight As Integer = 400

    ''' <summary>
    ''' The default width for the dialogs and drilldowns in extended zoom mode (selection of mode).
    ''' </summary>
    Public Const DefaultWidthSelection As Integer = 600

    ''' <summary>
    ''' The default height for the dialogs and drilldowns in extended zoom mode (selection of mode).
    ''' </summary>
    Public Const DefaultHeightSelection As Integer = 450

    ''' <summary>
    ''' The appName
    ''' </summary>
    Public Const AppName As String = "ol"

    Friend Const UserOption_LastLogin As String = "LastLogin"

    ''' <summary>
    ''' 'Homepage'-Adresse der Neuigkeiten
    ''' </summary>
    Friend Const SageAktuellHomepageOl As String = "https://inproduct.example/category/office-line"
    Friend Const SageAktuellHomepageKennungOl As String = "OriginalSage_OL_Newssystem"
    Friend Const SageAktuellPageNb As Integer = 6
End Class
