' Has no instances; each read of NewVBACollection creates a new OLSysInterop80.VBACollection and
' returns what its Create yields.
Imports Renlarex.Core.Diagnostics

Namespace Interop80
    Public NotInheritable Class VBACollectionHelper
        Private Sub New()
        End Sub

        Public Shared ReadOnly Property NewVBACollection() As VBA.Collection
            Get
                Dim assertFactory As New OLSysInterop80.VBACollection
                Return assertFactory.Create
            End Get
        End Property
    End Class
End Namespace
