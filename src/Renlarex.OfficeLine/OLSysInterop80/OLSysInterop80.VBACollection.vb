' The collection factory of the OLSysInterop80 COM library (a Visual Basic 6 component of the product):
' its VBACollection class hands out new VBA collections, which only the VB6 runtime can make. That library
' is not part of this tree and there is no COM runtime here, so creating the class fails the way it does on a
' machine where it is not registered: with a COMException carrying REGDB_E_CLASSNOTREG.
Imports System.Runtime.InteropServices

Namespace Global.OLSysInterop80

    Public Interface _VBACollection
        Function Create() As Global.VBA.Collection
    End Interface

    <CoClass(GetType(VBACollectionClass))>
    Public Interface VBACollection
        Inherits _VBACollection
    End Interface

    <ClassInterface(ClassInterfaceType.None)>
    Public Class VBACollectionClass
        Implements VBACollection

        Private Const REGDB_E_CLASSNOTREG As Integer = &H80040154

        Public Sub New()
            Throw New COMException("Class OLSysInterop80.VBACollection is not registered.", REGDB_E_CLASSNOTREG)
        End Sub

        Public Function Create() As Global.VBA.Collection Implements _VBACollection.Create
            Throw New InvalidOperationException("No OLSysInterop80.VBACollection exists without the COM runtime.")
        End Function
    End Class

End Namespace
