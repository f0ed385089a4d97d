''' <summary>
''' Argument-Klasse für das New-Event der Ressourcenliste
''' </summary>
Public Class RessourcenlisteNewEventArgs

    Inherits EventArgs
    Dim _cancel As Boolean

    ''' <summary>
    ''' Konstruktor 
    ''' </summary>
    ''' <param name="currCancel">Aktueller Cancel-Status</param>
    Public Sub New(ByVal currCancel As Boolean)
        MyBase.New()
        ' Cancel is fixed here, and the read-only property gives handlers no way to change it
        ' afterwards.
        _cancel = currCancel
    End Sub

    ''' <summary>
    ''' Read-Only-Zugriff auf den Cancel-Status
    ''' </summary>
    Public ReadOnly Property Cancel() As Boolean
        Get
            Return _cancel
        End Get

    End Property

    Public Overrides Function ToString() As String
        ' Returns an empty string instead of the default type name.
        Return String.Empty
    End Function

End Class
