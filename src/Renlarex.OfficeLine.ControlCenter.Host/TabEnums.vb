''' <summary>
''' Tabs of the title bar's tab header beyond the five configurable pages (TabHeader.Page takes
''' the number).
''' </summary>
Friend Enum TabEnums
    ''' <summary>
    ''' The sixth tab, the news page (title SageAktuellTitel).
    ''' </summary>
    SageAktuell = 6
End Enum
