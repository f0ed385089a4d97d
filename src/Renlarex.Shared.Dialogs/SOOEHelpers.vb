Imports Renlarex.Settings.OfficeLine

''' <summary>
''' Hilfsfunktionen für Sitzungen im verwalteten Dienst (SOOE).
''' </summary>
'''
Friend NotInheritable Class SOOEHelpers
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Gibt die Laufwerke zurück, die in den Dialogen nicht angezeigt werden sollen, in Kleinbuchstaben
    ''' (z.B. "a:\" oder "\\tsclient\c"), oder Nothing, wenn keine Laufwerke ausgeschlossen sind.
    ''' Die Liste steht in den Einstellungen des Rechners (Options, DrivesToExclude), durch ";" getrennt.
    ''' </summary>
    '''
    Friend Shared Function GetDrivesToExclude() As IEnumerable(Of String)
        ' Ohne Konfigurationsdatei ist nichts ausgeschlossen; sie wird hier nicht angelegt.
        If Not IO.File.Exists(ConfigurationService.GetConfigFileName(True)) Then Return Nothing

        Dim drives As String = ConfigurationService.ConfigurationAccess.LocalMachineConfig.QueryValueString("Options", "DrivesToExclude", String.Empty)
        If String.IsNullOrEmpty(drives) Then Return Nothing

        Return drives.ToLower().Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(drive) drive.Trim()).ToList()
    End Function
End Class
