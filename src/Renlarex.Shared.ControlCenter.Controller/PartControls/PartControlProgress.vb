' Holds a status text and a percentage, both fixed at construction and exposed read-only.
Namespace PartControls
Public Class PartControlProgress
    Private ReadOnly _userState As String

    Private ReadOnly _progressPercentage As Integer

    ''' <summary>
    ''' Stores the values as given, with no range check on the percentage and no null check on the
    ''' text.
    ''' </summary>
    Public Sub New(userState As String, progressPercentage As Integer)
        _userState = userState
        _progressPercentage = progressPercentage
    End Sub

    Public ReadOnly Property UserState() As String
        Get
            Return _userState
        End Get
    End Property

    Public ReadOnly Property ProgressPercentage As Integer
        Get
            Return _progressPercentage
        End Get
    End Property
End Class
End Namespace
