' Holds a set of descriptive values for COM callers as a plain property bag. Unlike the other
' wrappers in this namespace, it wraps no engine object, and values live only in its own fields
' until other code reads them. String setters pass their value through
' COMInteropHelper.HandleString before storing it. Numeric, enum and Boolean setters store the
' value unchanged.
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Client.Callback
Imports Renlarex.OfficeLine.Data
Imports Renlarex.OfficeLine.Data.Devices.Global
Imports Renlarex.OfficeLine.Data.Devices.Main
Imports Renlarex.OfficeLine.Data.Entities.Main

Namespace Interop70

    <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)>
    <System.Runtime.InteropServices.Guid("3a8d866c-247a-4658-82c1-aa5128bba066")>
    <System.Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop70._OLDCMDef))>
    <System.Runtime.InteropServices.ProgId("OLSysIInterop70.OLDCMDef")>
    Public Class OLDCMDef
        Implements OLSysIInterop70.OLDCMDef

        ''' <summary>
        ''' The string fields start as empty strings, so the getters do not return Nothing before
        ''' any setter runs.
        ''' </summary>
        Private _name As String = String.Empty
        Private _class As String = String.Empty
        Private _description As String = String.Empty
        ''' <summary>
        ''' Defaults to 0. Any Integer is accepted, with no range check.
        ''' </summary>
        Private _priority As Integer
        ''' <summary>
        ''' Defaults to olLibraryModelCom, so a definition that never sets lLibraryModel reads back
        ''' as that value.
        ''' </summary>
        Private _libraryModel As OLSysIInterop70.LibraryModelTyp = OLSysIInterop70.LibraryModelTyp.olLibraryModelCom
        Private _assemblyIdentifier As String = String.Empty
        ''' <summary>
        ''' False unless a caller sets bCheckAssemblyVersion.
        ''' </summary>
        Private _checkAssemblyVersion As Boolean

        Public Property sName As String Implements OLSysIInterop70.OLDCMDef.sName
            Get
                Return Me._name
            End Get
            Set(value As String)
                ' The value goes through HandleString before it is stored, and each string setter
                ' here takes the same step.
                COMInteropHelper.HandleString(value)
                Me._name = value
            End Set
        End Property

        Public Property sClass As String Implements OLSysIInterop70.OLDCMDef.sClass
            Get
                Return Me._class
            End Get
            Set(value As String)
                COMInteropHelper.HandleString(value)
                Me._class = value
            End Set
        End Property

        Public Property lPrio As Integer Implements OLSysIInterop70.OLDCMDef.lPrio
            Get
                Return Me._priority
            End Get
            Set(value As Integer)
                Me._priority = value
            End Set
        End Property

        Public Property sDescription As String Implements OLSysIInterop70.OLDCMDef.sDescription
            Get
                Return Me._description
            End Get
            Set(value As String)
                COMInteropHelper.HandleString(value)
                Me._description = value
            End Set
        End Property

        Public Property lLibraryModel As OLSysIInterop70.LibraryModelTyp Implements OLSysIInterop70.OLDCMDef.lLibraryModel
            Get
                Return Me._libraryModel
            End Get
            Set(value As OLSysIInterop70.LibraryModelTyp)
                ' Any value of the enum type is stored as given, and no check ties it to
                ' sAssemblyIdentifier.
                Me._libraryModel = value
            End Set
        End Property

        Public Property sAssemblyIdentifier As String Implements OLSysIInterop70.OLDCMDef.sAssemblyIdentifier
            Get
                Return Me._assemblyIdentifier
            End Get
            Set(value As String)
                COMInteropHelper.HandleString(value)
                Me._assemblyIdentifier = value
            End Set
        End Property

        Public Property bCheckAssemblyVersion As Boolean Implements OLSysIInterop70.OLDCMDef.bCheckAssemblyVersion
            Get
                Return Me._checkAssemblyVersion
            End Get
            Set(value As Boolean)
                Me._checkAssemblyVersion = value
            End Set
        End Property

        ''' <summary>
        ''' Returns Nothing for every function number instead of raising error 5 like the other
        ''' wrappers, so unknown calls end without an error.
        ''' </summary>
        Public Function vntUniversal70(lngFunction As Integer, ByRef rvntParams As System.Array) As Object Implements OLSysIInterop70.OLDCMDef.vntUniversal70
            Return Nothing
        End Function
    End Class

End Namespace
