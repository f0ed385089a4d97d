' Creates VBA Collection objects for .NET code by activating a COM class through a fixed CLSID and
' calling its Create method.
Imports System.Runtime.InteropServices

Namespace Interop71

    Public NotInheritable Class VBACollectionHelper

        Private Sub New()
        End Sub

        Public Shared ReadOnly Property NewVBACollection As VBA.Collection
            Get
                Dim clsGuid1 As New Guid("806DC782-3850-4F8A-8CB9-F1048F5FEA7E")
                Dim objCollection As OLSysInterop71.VBACollection
                ' Every read of the property activates a new COM instance, so each call yields a
                ' separate collection.
                objCollection = CType(Activator.CreateInstance(Marshal.GetTypeFromCLSID(clsGuid1)), OLSysInterop71.VBACollection)
                Return objCollection.Create()
            End Get
        End Property

    End Class

End Namespace
