' Exposes an engine WaehrungCollection to COM as OLSysIInterop70.WaehrungCollection. Item, Count
' and enumeration go through VBCollectionBase, which the three GetReal overrides give access to
' the engine collection. Exists and GetRealObject reach the engine collection directly. The
' constructor is Friend, so instances come from .NET code in this assembly rather than from COM
' clients creating them by ProgId.
Imports System
Imports Renlarex.Core.Tools.COMInteropHelper

Namespace Interop70
<System.Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop70._WaehrungCollection))> _
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
<System.Runtime.InteropServices.Guid("0abd6fdc-e72c-410d-a219-2b532617944f")> _
<System.Runtime.InteropServices.ProgId("OLSysIInterop70.WaehrungCollection")> _
Public Class WaehrungCollection
    Inherits VBCollectionBase(Of Interop70.Waehrung, Renlarex.OfficeLine.Engine.Waehrung)
    Implements OLSysIInterop70.WaehrungCollection

    ''' <summary>
    ''' The engine collection backs every member and is set only by the constructor.
    ''' </summary>
    Dim _realCollection As Renlarex.OfficeLine.Engine.WaehrungCollection

    Friend Sub New(ByVal realCollection As Renlarex.OfficeLine.Engine.WaehrungCollection)
        _realCollection = realCollection
    End Sub
    ''' <summary>
    ''' The index stays an Object and is resolved by the base class. The base class has GetRealItem
    ''' for string keys and GetRealList for list access.
    ''' </summary>
    Public ReadOnly Property Item(ByVal index As Object) As OLSysIInterop70.Waehrung Implements OLSysIInterop70.WaehrungCollection.Item
        Get
            Return MyBase.Item(index)
        End Get
    End Property
    Public Function GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return MyBase.GetEnumerator()
    End Function
    ''' <summary>
    ''' Both enumerator entry points end in the base class enumerator, so COM and .NET iteration
    ''' yield the same sequence.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements OLSysIInterop70.WaehrungCollection.GetEnumerator
        Return GetEnumerator1()
    End Function
    ''' <summary>
    ''' nCount comes from the base class; Count only gives it the name the COM interface expects.
    ''' </summary>
    Public Function Count() As Integer Implements OLSysIInterop70.WaehrungCollection.Count
        Return nCount()
    End Function
    ''' <summary>
    ''' Exists asks the engine collection directly instead of going through Item, so testing a key
    ''' does not involve the base class.
    ''' </summary>
    Public Function Exists(ByVal sKey As String) As Boolean Implements OLSysIInterop70.WaehrungCollection.Exists
        HandleString(sKey)
        Return _realCollection.Contains(sKey)
    End Function
    <System.Runtime.InteropServices.ComVisible(False)> _
       Public Overloads ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Engine.WaehrungCollection
        Get
            Return _realCollection
        End Get
    End Property

    ''' <summary>
    ''' These overrides give the base class access to the engine collection: an enumerator here, and
    ''' a keyed lookup and the list itself below.
    ''' </summary>
    Protected Overloads Overrides ReadOnly Property GetRealEnumerator() As System.Collections.IEnumerator
        Get
            Return _realCollection.GetEnumerator()
        End Get
    End Property

    ''' <summary>
    ''' The key passes through HandleString before the engine lookup, as it does in Exists.
    ''' </summary>
    Protected Overloads Overrides ReadOnly Property GetRealItem(ByVal key As String) As Renlarex.OfficeLine.Engine.Waehrung
        Get
            HandleString(key)
            Return _realCollection.Item(key)
        End Get
    End Property

    Protected Overloads Overrides ReadOnly Property GetRealList() As System.Collections.Generic.IList(Of Renlarex.OfficeLine.Engine.Waehrung)
        Get
            Return _realCollection
        End Get
    End Property
#Region "Universell"
    Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object Implements OLSysIInterop70.WaehrungCollection.vntUniversal70

        Select Case lngFunction


            Case Else
                ' Error 5 is raised for any function number.
                Err.Raise(5, "OLSysIInterop70.WaehrungCollection(vntUniversal)", _
                          "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")

        End Select
        vntUniversal70 = Nothing
    End Function
#End Region
End Class
End Namespace
