' Holds a back reference to the owning DataEditPartViewModel and a flag that marks the group as a
' detail group. Both values are set once in the constructor and exposed as read-only properties.
Imports System.Windows
Imports System.Windows.Controls
Imports Renlarex.Shared.Presentation.Infrastructure

Namespace PartControls.DataEdit.View

    Friend Class DataEditDocumentGroupViewModel
        Inherits ViewModelBase

        Private _parentViewModel As DataEditPartViewModel = Nothing
        Private _isDetailGroup As Boolean

        Public Sub New(ByVal parentViewModel As DataEditPartViewModel, ByVal isDetailGroup As Boolean)
            MyBase.New()
            _parentViewModel = parentViewModel
            _isDetailGroup = isDetailGroup
        End Sub

        Public ReadOnly Property ParentViewModel As DataEditPartViewModel
            Get
                Return _parentViewModel
            End Get
        End Property

        Public ReadOnly Property IsDetailGroup As Boolean
            Get
                Return _isDetailGroup
            End Get
        End Property

    End Class

End Namespace
