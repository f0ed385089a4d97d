' Adds a popup open flag and a summary button caption to the expander view model. Setting
' IsPopupOpen raises a change for IsButtonVisible, and reading IsButtonVisible raises a change for
' ButtonText. So each change to the popup state makes bound controls read the visibility and
' caption again.
Namespace [Shared].Controls
Friend Class FailuresPopupViewModel
    Inherits FailuresExpanderViewModel

    Private _isPopupOpen As Boolean
    Public Property IsPopupOpen As Boolean
        Get
            Return Me._isPopupOpen
        End Get
        Set(value As Boolean)
            ' Raised before the new value is stored, but IsButtonVisible depends only on the error
            ' count, not on the popup state.
            Me.OnPropertyChanged("IsButtonVisible")
            SetValue(Of Boolean)(_isPopupOpen, value, "IsPopupOpen")
        End Set
    End Property

    Private _isButtonVisible As Boolean
    Public ReadOnly Property IsButtonVisible As Boolean
        Get
            Me.OnPropertyChanged("ButtonText")
            If (Me.ErrorItems Is Nothing) Then
                Return False
            End If
            Return Me.ErrorItems.Count > 0
        End Get
    End Property

    Public ReadOnly Property ButtonText As String
        Get
            ' An empty list gives an empty caption rather than a count of zero.
            If (Me.ErrorItems.Count = 0) Then
                Return String.Empty

            End If

            Dim resultText As String = My.Resources.Resources.MeldungenVorhanden & " ("
            ' Error and Fatal count as failures; every other severity counts as a note.
            Dim countFehler = Me.ErrorItems.Where(Function(e) e.Severity = Renlarex.Core.Data.DataActionResultMessageSeverity.Error OrElse e.Severity = Renlarex.Core.Data.DataActionResultMessageSeverity.Fatal).Count
            If (countFehler > 0) Then
                ' Example: two errors and one note give the MeldungenVorhanden text, then " (2 ",
                ' the Fehler text, ", 1 ", the Hinweis text and ")".
                resultText &= countFehler.ToString(Globalization.CultureInfo.CurrentCulture) & " " & My.Resources.Resources.Fehler
            End If

            Dim countHinweis = Me.ErrorItems.Where(Function(e) e.Severity <> Renlarex.Core.Data.DataActionResultMessageSeverity.Error AndAlso e.Severity <> Renlarex.Core.Data.DataActionResultMessageSeverity.Fatal).Count
            If (countFehler > 0 AndAlso countHinweis > 0) Then
                resultText &= ", "
            End If

            If (countHinweis > 0) Then
                resultText &= countHinweis.ToString(Globalization.CultureInfo.CurrentCulture) & " "
                ' The singular word is used only for exactly one note; the failure word has no
                ' separate singular form here.
                If (countHinweis = 1) Then
                    resultText &= My.Resources.Resources.Hinweis
                Else
                    resultText &= My.Resources.Resources.Hinweise
                End If
            End If



            Return resultText & ")"
        End Get
    End Property
End Class
End Namespace
