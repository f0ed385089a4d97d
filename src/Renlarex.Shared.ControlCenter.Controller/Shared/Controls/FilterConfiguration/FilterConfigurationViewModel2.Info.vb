' Holds the short and complete filter descriptions; setting Info also recomputes FilterStatusReset
' through OnInfoChanged before Info is announced.
Namespace [Shared].Controls.FilterConfiguration

    Partial Friend Class FilterConfigurationViewModel2
#Region "Info"

        Private _info As String

        Public Property Info As String
            Get
                Return _info
            End Get
            Set(value As String)
                ' OnInfoChanged runs before the notification, so the reset flag is already current
                ' when the view reacts to Info.
                _info = value
                OnInfoChanged()
                OnPropertyChanged(NameOf(Info))
            End Set
        End Property

#End Region

        Private _fullInfo As String

        Public Property FullInfo As String
            Get
                ' An empty or Nothing value falls back to the no-filter resource text, so the
                ' description is never blank.
                If Not String.IsNullOrEmpty(_fullInfo) Then
                    Return _fullInfo
                End If
                Return My.Resources.Resources.NoFilterSelected
            End Get
            Set(value As String)
                SetValue(_fullInfo, value)
            End Set
        End Property

        Private _isFilterSelected As Boolean

        Public Property IsFilterSelected As Boolean
            Get
                Return _isFilterSelected
            End Get
            Set(value As Boolean)
                SetValue(_isFilterSelected, value)
            End Set
        End Property
    End Class
End Namespace
