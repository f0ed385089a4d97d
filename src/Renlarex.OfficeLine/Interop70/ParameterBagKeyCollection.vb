
' Presents the keys of a [Shared].ParameterBag to COM as an enumerable, countable collection. It
' keeps no copy: Count and both enumerators read the bag's Keys on each call, so the view follows
' changes to the bag. The COM GetEnumerator forwards to the IEnumerable one.
Namespace Interop70
<System.Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop70._ParameterBagKeys))> _
<System.Runtime.InteropServices.Guid("b8be2eb7-fbbe-4b46-85a7-a928d7b00f69")> _
<System.Runtime.InteropServices.ProgId("OLSysIInterop70.ParameterBagKeys")> _
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
Public Class ParameterBagKeyCollection
#Region "Constructor"
    Implements OLSysIInterop70.ParameterBagKeys

    ''' <summary>
    ''' The bag is shared with the ParameterBag wrapper that built this collection and is never
    ''' replaced after construction.
    ''' </summary>
    Dim _realParameterBag As [Shared].ParameterBag

    Public Sub New(ByVal realParameterBag As [Shared].ParameterBag)
        _realParameterBag = realParameterBag
    End Sub
#End Region
#Region "Collection-Members"
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements OLSysIInterop70.ParameterBagKeys.GetEnumerator
        Return GetEnumerator1()
    End Function
    Public Function Count() As Integer Implements OLSysIInterop70.ParameterBagKeys.Count
        ' Counted on each call, so a Clear on the bag shows up here as 0 at once.
        Return _realParameterBag.Keys.Count
    End Function
#End Region
    Public Function GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        ' Each call makes a new enumerator over the bag's current keys, so a COM For Each loop
        ' starts from the first key every time.
        Return _realParameterBag.Keys.GetEnumerator()
    End Function

    Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object Implements OLSysIInterop70.ParameterBagKeys.vntUniversal70

        Select Case lngFunction


            Case Else
                ' Every function number is rejected with error 5.
                Err.Raise(5, "OLSysIInterop70.ParameterBagKeys(vntUniversal)", _
                          "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")

        End Select
        vntUniversal70 = Nothing

    End Function


End Class
End Namespace
