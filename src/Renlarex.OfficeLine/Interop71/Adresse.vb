' Exposes an engine address to COM clients through the OLSysIInterop71 address interface by
' forwarding each call to the wrapped engine address. The engine address and address manager are
' fixed at construction. String and optional arguments pass through COMInteropHelper before they
' reach the engine. GetRealObject lets .NET code unwrap the engine object, and vntUniversal71
' accepts no function code.
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Engine
Imports EngineAdresse = Renlarex.OfficeLine.Engine.Adresse

Namespace Interop71
    <Guid("c3837fd2-345a-4c4b-bbc8-1a2841a58631")>
<ClassInterface(ClassInterfaceType.None)> <ComDefaultInterface(GetType(OLSysIInterop71._Adresse))> <ProgId("OLSysIInterop71.Adresse")>
Public Class Adresse
        Implements OLSysIInterop71.Adresse

        ''' <summary>
        ''' The engine address that every interface member forwards to; it is set once in the
        ''' constructor and never replaced.
        ''' </summary>
        Private _realAdresse As EngineAdresse
        Private _realAdressManager As AdressManager

        Public Sub New(ByVal adresse As EngineAdresse, ByVal adressManager As AdressManager)
            _realAdresse = adresse
            _realAdressManager = adressManager
        End Sub

        ''' <summary>
        ''' Hidden from COM so that COM clients see only the interface members, while .NET code can
        ''' still reach the engine address behind the wrapper.
        ''' </summary>
        <ComVisible(False)>
        ReadOnly Property [GetRealObject] As EngineAdresse
            Get
                Return _realAdresse
            End Get
        End Property

        Public Sub AddNew(ByVal nType As Short) Implements OLSysIInterop71._Adresse.AddNew
            _realAdresse.AddNew(nType)
        End Sub

        Public Function bUpdate() As Boolean Implements OLSysIInterop71._Adresse.bUpdate
            Return _realAdresse.Update()
        End Function

        Public Function bUpdateLink(ByVal nType As Short, ByVal sKey As String, Optional bOwner As Boolean = False) As Boolean Implements OLSysIInterop71._Adresse.bUpdateLink
            ' The key goes through COMInteropHelper.HandleString before UpdateLink sees it; nType
            ' and bOwner are forwarded as received.
            COMInteropHelper.HandleString(sKey)
            Return _realAdresse.UpdateLink(nType, sKey, bOwner)
        End Function

        ReadOnly Property bValid As Boolean Implements OLSysIInterop71._Adresse.bValid
            Get
                Return _realAdresse.IsValid
            End Get
        End Property

        ReadOnly Property hHandle As Integer Implements OLSysIInterop71._Adresse.hHandle
            Get
                Return _realAdresse.Handle
            End Get
        End Property

        ''' <summary>
        ''' When the caller omits the arguments, a height of 7 and False for bLieferanschrift are
        ''' forwarded unchanged to the engine Format.
        ''' </summary>
        Public Function sFormat(Optional ByVal nHeight As Short = 7, Optional bLieferanschrift As Boolean = False) As String Implements OLSysIInterop71._Adresse.sFormat
            Return _realAdresse.Format(nHeight, bLieferanschrift)
        End Function

        Public Property vntProperty(ByVal nProperty As OLSysIInterop71.AdressePropEnum) As Object Implements OLSysIInterop71._Adresse.vntProperty
            Get
                ' The getter supplies Nothing as the default value; vntProperty2 is the variant
                ' that lets the caller choose the default.
                Return _realAdresse.GetProperty(nProperty, Nothing)
            End Get
            Set(ByVal value As Object)
                _realAdresse.SetProperty(nProperty, value)
            End Set
        End Property

        Public Function vntProperty2(ByVal nProperty As OLSysIInterop71.AdressePropEnum, Optional ByVal vntDefault As Object = Nothing) As Object Implements OLSysIInterop71._Adresse.vntProperty2
            ' The optional default runs through COMInteropHelper.HandleOptional first, so an
            ' omitted COM argument is handled by that helper before it becomes the GetProperty
            ' default.
            COMInteropHelper.HandleOptional(vntDefault)
            Return _realAdresse.GetProperty(nProperty, vntDefault)
        End Function

        Public Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71._Adresse.vntUniversal71
            ' The only branch is Case Else, so every function code raises VB error 5 with the code
            ' in the German description; vntParams is never read.
            Select Case lFunction
                Case Else
                    Err.Raise(Number:=5, Source:="OLSysIInterop71._Adresse(vntUniversal)", Description:="Nicht unterstützte Funktion " + lFunction.ToString() + "!")
            End Select
        End Function
    End Class
End Namespace
