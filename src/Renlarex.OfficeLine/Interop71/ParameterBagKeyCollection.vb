' Presents the keys of a sharedVB.ParameterBag to COM as an enumerable collection. It holds only a
' reference to the bag and reads Keys on each call, so counts and enumerations reflect the bag's
' contents at that moment. The public .NET GetEnumerator, the COM GetEnumerator and
' IEnumerable.GetEnumerator (which the COM interface brings in) all route to GetEnumerator1.
Option Strict On
Option Explicit On

Imports sharedVB = Renlarex.OfficeLine.Shared

Namespace Interop71
<System.Runtime.InteropServices.Guid("e2ce2986-5ab7-496d-89a3-063eb20b27f0")> _
<System.Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop71._ParameterBagKeys))> _
<System.Runtime.InteropServices.ProgId("OLSysIInterop71.ParameterBagKeys")> _
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
Public Class ParameterBagKeyCollection
    Implements OLSysIInterop71.ParameterBagKeys

    Private _realParameterBag As sharedVB.ParameterBag

    Public Sub New(ByVal realParameterBag As sharedVB.ParameterBag)
        MyBase.New()
        _realParameterBag = realParameterBag
    End Sub

    Public Function GetEnumerator() As System.Collections.IEnumerator
        Return Me.GetEnumerator1()
    End Function

    ''' <summary>
    ''' Count is not part of the COM interface, so with ClassInterfaceType.None only .NET callers
    ''' can reach it.
    ''' </summary>
    Public Function Count() As Integer
        Return _realParameterBag.Keys.Count
    End Function

    ''' <summary>
    ''' Named GetEnumerator1 because the public GetEnumerator already uses that name; the Implements
    ''' clause maps it to the interface's GetEnumerator.
    ''' </summary>
    Public Function GetEnumerator1() As System.Collections.IEnumerator Implements OLSysIInterop71.ParameterBagKeys.GetEnumerator
        Return DirectCast(_realParameterBag.Keys.GetEnumerator, System.Collections.IEnumerator)
    End Function

    Private Function System_Collections_IEnumerable_GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return GetEnumerator1()
    End Function

    Public Function vntUniversal71(lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71.ParameterBagKeys.vntUniversal71
        Select Case lFunction
            Case Else
                ' Unsupported for every function number: raises VB error 5.
                Err.Raise(5, "OLSysIInterop71.ParameterBagKeys(vntUniversal)", "Nicht unterstützte Funktion " + lFunction.ToString() + "!")
        End Select

        Return Nothing
    End Function

End Class
End Namespace
