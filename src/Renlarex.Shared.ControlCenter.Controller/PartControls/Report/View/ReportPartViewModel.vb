' Binding source for the report part view that holds a part control; setting Part raises
' PropertyChanged for "Part" so bound elements refresh.
Imports Renlarex.Shared.Presentation.Infrastructure

Namespace PartControls.Report.View

    Public Class ReportPartViewModel
        Inherits ViewModelBase

#Region "Fields"

        Private _part As IPartControl

#End Region 'Fields

#Region "Constructors"

        Public Sub New()
        End Sub

#End Region 'Constructors

#Region "Properties"

        Public Property Part() As IPartControl
            Get
                Return _part
            End Get
            Set(value As IPartControl)
                ' The notification fires on every assignment, even when the same part is set
                ' again.
                _part = value
                OnPropertyChanged("Part")
            End Set
        End Property

#End Region 'Properties

    End Class

End Namespace
