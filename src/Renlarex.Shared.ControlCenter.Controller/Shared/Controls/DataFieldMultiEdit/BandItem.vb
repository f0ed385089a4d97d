' Describes one band of the multi-edit grid as a view model: its name, header text, fixed style
' and the column view models placed in it. MyGridControl creates one band control per item and
' sets the item as that control's DataContext and its BandName as the control's Name.
Imports Renlarex.Shared.Presentation.Infrastructure
Imports DevExpress.Xpf.Grid

Namespace [Shared].Controls.DataFieldMultiEdit


Friend Class BandItem
    Inherits ViewModelBase


    Private _BandName As String
    Private _BandHeader As String
    ''' <summary>
    ''' Created once in the constructor and exposed without a setter, so callers fill this list in
    ''' place instead of replacing it.
    ''' </summary>
    Private ReadOnly _columns As List(Of ColumnViewModel)
    Private _Fixed As FixedStyle

#Region "Properties"

    Public Property BandName As String
        Get
            Return _BandName
        End Get
        Set(ByVal value As String)
            _BandName = value
        End Set
    End Property


    Public Property BandHeader As String
        Get
            Return _BandHeader
        End Get
        Set(ByVal value As String)
            _BandHeader = value
        End Set
    End Property


    Public ReadOnly Property Columns As List(Of ColumnViewModel)
        Get
            Return _columns
        End Get
    End Property


    Public Property Fixed As FixedStyle
        Get
            Return _Fixed
        End Get
        Set(ByVal value As FixedStyle)
            _Fixed = value
        End Set
    End Property


    Public Sub New()
        _columns = New List(Of ColumnViewModel)
    End Sub

#End Region

End Class

End Namespace
