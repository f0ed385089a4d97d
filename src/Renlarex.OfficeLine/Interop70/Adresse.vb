' Exposes an engine address object to COM clients as OLSysIInterop70.Adresse. Every interface
' member except vntUniversal70 forwards to the Renlarex.OfficeLine.Engine.Adresse passed to the
' constructor, and string or optional arguments go through COMInteropHelper first. .NET code in
' the library can reach the wrapped object through GetRealObject, which COM does not see.
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Interop70
Imports System.Runtime.InteropServices
Imports OLSysIInterop70

Namespace Interop70
<Guid("7f35156f-27db-44a2-80c6-461125fcac78"), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(GetType(_Adresse)), ProgId("OLSysIInterop70.Adresse")>
Public Class Adresse
    Implements OLSysIInterop70.Adresse

    ''' <summary>
    ''' The engine address that every interface member reads from or writes to; it is set once in
    ''' the constructor.
    ''' </summary>
    Private _realAdresse As Renlarex.OfficeLine.Engine.Adresse
    Private _realAdressManager As Renlarex.OfficeLine.Engine.AdressManager

    Public Sub New(ByVal adresse As Renlarex.OfficeLine.Engine.Adresse, ByVal adressManager As Renlarex.OfficeLine.Engine.AdressManager)
        _realAdresse = adresse
        _realAdressManager = adressManager
    End Sub

    ''' <summary>
    ''' ComVisible(False) keeps this property off the COM interface, so only .NET callers can use it
    ''' to get at the wrapped engine object.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Engine.Adresse
        Get
            Return _realAdresse
        End Get
    End Property

#Region "Basis Funktionalität"

    Public Sub AddNew(ByVal nType As Short) Implements _Adresse.AddNew
        _realAdresse.AddNew(nType)
    End Sub

    Public Function bUpdate() As Boolean Implements _Adresse.bUpdate
        Return _realAdresse.Update()
    End Function

    ''' <summary>
    ''' sKey goes through HandleString before UpdateLink receives it, and bOwner stays False unless
    ''' the caller passes it.
    ''' </summary>
    Public Overloads Function bUpdateLink( _
        ByVal nType As Short, _
        ByVal sKey As String, _
        Optional ByVal bOwner As Boolean = False) As Boolean Implements _Adresse.bUpdateLink

        Call Renlarex.Core.Tools.COMInteropHelper.HandleString(sKey)

        Return _realAdresse.UpdateLink(nType, sKey, bOwner)
    End Function

    ''' <summary>
    ''' Unlike the vntProperty getter, this passes a caller-chosen default on to GetProperty, after
    ''' vntDefault has gone through HandleOptional.
    ''' </summary>
    Public Overloads Function vntProperty2( _
        ByVal nProperty As AdressePropEnum, _
        Optional ByVal vntDefault As Object = Nothing) As Object Implements _Adresse.vntProperty2

        Call Renlarex.Core.Tools.COMInteropHelper.HandleOptional(vntDefault)

        Return _realAdresse.GetProperty(nProperty, vntDefault)
    End Function

#End Region

#Region "Properties"

    Public ReadOnly Property bValid() As Boolean Implements _Adresse.bValid
        Get
            Return _realAdresse.IsValid
        End Get
    End Property

    Public ReadOnly Property hHandle() As Integer Implements _Adresse.hHandle
        Get
            Return _realAdresse.Handle
        End Get
    End Property

    ''' <summary>
    ''' Indexed read/write property: reads call the one-argument GetProperty with no default, and
    ''' writes call SetProperty with the same property number.
    ''' </summary>
    Public Property vntProperty(ByVal nProperty As AdressePropEnum) As Object Implements _Adresse.vntProperty
        Set(ByVal value As Object)
            _realAdresse.SetProperty(nProperty, value)
        End Set
        Get
            Return _realAdresse.GetProperty(nProperty)
        End Get
    End Property

    ''' <summary>
    ''' Both defaults apply when a COM caller leaves the arguments out, and they are passed
    ''' unchanged to Format.
    ''' </summary>
    Public Function sFormat(Optional ByVal nHeight As Short = 7, Optional ByVal bLieferanschrift As Boolean = False) As String Implements _Adresse.sFormat
        Return _realAdresse.Format(nHeight, bLieferanschrift)
    End Function

#End Region

#Region "Universal Funktionen"

    ''' <summary>
    ''' The only branch is Case Else, so every function number raises run-time error 5. Str puts a
    ''' leading space before a non-negative number and LTrim strips it, so 12 produces a message
    ''' ending in "Funktion 12!".
    ''' </summary>
    Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object Implements _Adresse.vntUniversal70
        Select Case lngFunction
            Case Else
                Call Err.Raise(5, _
                    "OLSysIInterop70._Adresse(vntUniversal)", _
                    "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
        End Select
    End Function

#End Region

End Class
End Namespace
