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
    ''' No exclusion list is configured for this build, so every drive is shown.
    ''' </summary>
    '''
    Friend Shared Function GetDrivesToExclude() As IEnumerable(Of String)
        Return Nothing
    End Function
End Class
