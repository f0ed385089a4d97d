''' <summary>
''' Enthält Daten für das <see cref=".ErrorOccured"/>-Event.
''' </summary>
''' 
Public Class ErrorOccuredEventArgs
    Inherits EventArgs

    Private _innerException As Exception


    ''' <summary>
    ''' Erzeugt ein neues Objekt.
    ''' </summary>
    ''' <param name="innerException">Auslösende Ausnahme.</param>
    '''
    Public Sub New(innerException As Exception)
        ' A null argument is rejected and logged, so InnerException is never Nothing.
        If innerException Is Nothing Then
            Throw DialogExceptionMananger.ArgumentNull("innerException")
        End If

        _innerException = innerException
    End Sub


    ''' <summary>
    ''' Gibt die auslösende Ausnahme zurück.
    ''' </summary>
    '''
    Public ReadOnly Property InnerException As Exception
        Get
            Return _innerException
        End Get
    End Property
End Class
