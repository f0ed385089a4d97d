' Pairs a ListPartReadMode with its display caption for the read-mode combo box; both are fixed at
' construction and exposed read-only.
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.Presentation.Infrastructure

Namespace PartControls.List.Dialogs.ListPartConfiguration
    Friend Class ListPartModeComboBoxItem
        Inherits ViewModelBase

        Public ReadOnly Property Key() As Enumerations.ListPartReadMode
            Get
                Return _key
            End Get
        End Property
        Private ReadOnly _key As Enumerations.ListPartReadMode

        Public ReadOnly Property Value() As String
            Get
                Return _value
            End Get
        End Property
        Private ReadOnly _value As String

        ''' <summary>
        ''' The key is what the dialog stores as ListPartMode; the value is only the caption shown.
        ''' </summary>
        Public Sub New(key As Enumerations.ListPartReadMode, value As String)
            _key = key
            _value = value
        End Sub

    End Class
End Namespace
