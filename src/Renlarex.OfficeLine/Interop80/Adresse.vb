' Lets COM clients work with an engine address object through the fixed _Adresse interface. Each
' member forwards to the wrapped engine Adresse and returns its result unchanged. String and
' optional arguments pass through the shared interop helper first. .NET callers can get the
' wrapped object back through GetRealObject, which COM does not see.
Imports Renlarex.Core
Imports EngineV400 = Renlarex.OfficeLine.Engine

Namespace Interop80
    ''' <summary>
    ''' With ClassInterfaceType.None no class interface is generated, so COM clients reach this
    ''' class only through _Adresse. Changing the Guid or ProgId changes the identity that
    ''' registered COM clients use.
    ''' </summary>
    <System.Runtime.InteropServices.Guid("db61f9b3-d548-4647-b8a6-2d4ddf154203"),
    System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None),
    System.Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop80._Adresse)),
    System.Runtime.InteropServices.ProgId("OLSysIInterop80.Adresse")>
    Public Class Adresse
        Implements OLSysIInterop80.Adresse
        Private _realAdresse As EngineV400.Adresse
        Private _realAdressManager As EngineV400.AdressManager

        ''' <summary>
        ''' Both references are stored exactly as passed, with no null check, so a Nothing address
        ''' only fails later, when a member first uses it.
        ''' </summary>
        Public Sub New(ByVal adresse As EngineV400.Adresse, ByVal adressManager As EngineV400.AdressManager)
            _realAdresse = adresse
            _realAdressManager = adressManager
        End Sub

        ''' <summary>
        ''' Hidden from COM, so only .NET code can unwrap to the engine object.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public ReadOnly Property GetRealObject() As EngineV400.Adresse
            Get
                Return _realAdresse
            End Get
        End Property

        ' Adresse-Level:
        Public Sub AddNew(ByVal nType As Short) Implements OLSysIInterop80._Adresse.AddNew
            _realAdresse.AddNew(nType)
        End Sub

        Public Function bUpdate() As Boolean Implements OLSysIInterop80._Adresse.bUpdate
            ' The engine's Update result is passed straight back as the COM Boolean.
            Return _realAdresse.Update()
        End Function

        ' Address-Level:
        Public Function bUpdateLink(ByVal nType As Short, ByVal sKey As String, Optional ByVal bOwner As Boolean = False) As Boolean Implements OLSysIInterop80._Adresse.bUpdateLink
            ' sKey goes through the interop string helper before it is forwarded. When a COM
            ' caller omits bOwner it arrives as False.
            Call Tools.COMInteropHelper.HandleString(sKey)
            Return _realAdresse.UpdateLink(nType, sKey, bOwner)
        End Function

        Public ReadOnly Property bValid() As Boolean Implements OLSysIInterop80._Adresse.bValid
            Get
                Return _realAdresse.IsValid
            End Get
        End Property

        Public ReadOnly Property hHandle() As Integer Implements OLSysIInterop80._Adresse.hHandle
            Get
                Return _realAdresse.Handle
            End Get
        End Property

        ''' <summary>
        ''' When a COM caller omits the arguments, the defaults 7 and False are forwarded to Format
        ''' unchanged.
        ''' </summary>
        Public Function sFormat(Optional ByVal nHeight As Short = 7, Optional ByVal bLieferanschrift As Boolean = False) As String Implements OLSysIInterop80._Adresse.sFormat
            Return _realAdresse.Format(nHeight, bLieferanschrift)
        End Function

        ''' <summary>
        ''' An indexed property: both get and set forward the same enum value as the property key.
        ''' </summary>
        Public Property vntProperty(ByVal nProperty As OLSysIInterop80.AdressePropEnum) As Object Implements OLSysIInterop80._Adresse.vntProperty
            Get
                Return _realAdresse.GetProperty(nProperty)
            End Get
            Set(ByVal value As Object)
                _realAdresse.SetProperty(nProperty, value)
            End Set
        End Property

        Public Function vntProperty2(ByVal nProperty As OLSysIInterop80.AdressePropEnum, Optional ByVal vntDefault As Object = Nothing) As Object Implements OLSysIInterop80._Adresse.vntProperty2
            ' vntDefault is passed through HandleOptional before GetProperty uses it as the
            ' fallback value.
            Call Tools.COMInteropHelper.HandleOptional(vntDefault)
            Return _realAdresse.GetProperty(nProperty, vntDefault)
        End Function

        Public Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop80._Adresse.vntUniversal80
            ' The only branch is Case Else, so every lFunction raises VB error 5. Err.Raise
            ' throws, so the final Return exists only to satisfy the Function signature.
            Select Case lFunction
                Case Else
                    '************************************
                    ' Unknown Function Call:
                    '************************************
                    Err.Raise(5, "OLSysIInterop80._Adresse(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString() & "!")
            End Select
            Return Nothing
        End Function

    End Class
End Namespace
