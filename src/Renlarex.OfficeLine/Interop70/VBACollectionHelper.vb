' Supplies new VBA Collection objects, each built through a COM factory class looked up by its
' CLSID.
Imports System.Type
Imports System.Activator

Namespace Interop70


Public NotInheritable Class VBACollectionHelper
    Private Sub New()
    End Sub

    Public Shared ReadOnly Property NewVBACollection() As VBA.Collection
        Get
            Dim collectionClsId As System.Guid = New Guid("0E1ED07A-0A4E-47F3-9815-EB6513917D10")
            ' Each read of the property creates a new factory object and a new collection, so
            ' reading it twice gives two independent collections.
            Dim collectionFactory As OLSysInterop70.VBACollection = CreateInstance(GetTypeFromCLSID(collectionClsId))
            Return collectionFactory.Create()
        End Get
    End Property
End Class
End Namespace
