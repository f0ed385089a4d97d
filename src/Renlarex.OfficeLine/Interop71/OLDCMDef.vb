' A property bag describing one DCM module entry for COM clients: name, class, priority,
' description, library model, assembly identifier and a version-check flag. It holds no engine
' object. OLDCMDefLists copies these values into new DcmDefinition entries and builds OLDCMDef
' objects back from them. The four string setters pass the value through HandleString before
' storing it. The priority, library-model and Boolean setters store values directly.
Imports System.Runtime.InteropServices

Namespace Interop71

<ClassInterface(ClassInterfaceType.None), ComDefaultInterface(GetType(OLSysIInterop71._OLDCMDef)), ProgId("OLSysIInterop71.OLDCMDef"),
 Guid("edada3a3-ecfd-4083-8f17-5d3be6cbceb8")>
Public Class OLDCMDef
	Implements OLSysIInterop71.OLDCMDef

	''' <summary>
	''' Defaults come from the field initializers: empty strings, priority 0, the COM library model
	''' and version checking off.
	''' </summary>
	Public Sub New()

    End Sub

#Region "Properties"
    Public Property sName As String Implements OLSysIInterop71._OLDCMDef.sName
		Get
			Return _name
		End Get
        Set(ByVal value As String)
            Renlarex.Core.Tools.COMInteropHelper.HandleString(value)
            _name = value
        End Set
	End Property

    Public Property sClass As String Implements OLSysIInterop71._OLDCMDef.sClass
        Get
            Return _class
        End Get
        Set(ByVal value As String)
            Renlarex.Core.Tools.COMInteropHelper.HandleString(value)
            _class = value
        End Set
    End Property

    ''' <summary>
    ''' Stored without range checks; OLDCMDefLists passes it together with sName to InsertNew, which
    ''' decides whether an entry is created.
    ''' </summary>
    Public Property lPrio As Integer Implements OLSysIInterop71._OLDCMDef.lPrio
        Get
            Return _priority
        End Get
        Set(ByVal value As Integer)
            _priority = value
        End Set
    End Property

    Public Property sDescription As String Implements OLSysIInterop71._OLDCMDef.sDescription
        Get
            Return _description
        End Get
        Set(ByVal value As String)
            Renlarex.Core.Tools.COMInteropHelper.HandleString(value)
            _description = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to olLibraryModelCom; any enum value is accepted as is.
    ''' </summary>
    Public Property lLibraryModel As OLSysIInterop71.LibraryModelTyp Implements OLSysIInterop71._OLDCMDef.lLibraryModel
        Get
            Return _libraryModel
        End Get
        Set(ByVal value As OLSysIInterop71.LibraryModelTyp)
            _libraryModel = value
        End Set
    End Property

    Public Property sAssemblyIdentifier As String Implements OLSysIInterop71._OLDCMDef.sAssemblyIdentifier
        Get
            Return _assemblyIdentifier
        End Get
        Set(ByVal value As String)
            Renlarex.Core.Tools.COMInteropHelper.HandleString(value)
            _assemblyIdentifier = value
        End Set
    End Property

    ''' <summary>
    ''' False unless set; copied to the definition's CheckVersion flag when the entry is added.
    ''' </summary>
    Public Property bCheckAssemblyVersion As Boolean Implements OLSysIInterop71._OLDCMDef.bCheckAssemblyVersion
        Get
            Return _checkAssemblyVersion
        End Get
        Set(ByVal value As Boolean)
            _checkAssemblyVersion = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other interop classes, unknown codes raise no error here: every lFunction returns
    ''' Nothing, and vntParams is left unchanged.
    ''' </summary>
    Public Function vntUniversal71(lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71._OLDCMDef.vntUniversal71
		Return Nothing
	End Function
#End Region

#Region "Internal Vars"
	''' <summary>
	''' Strings start as String.Empty, so a fresh definition returns empty text rather than Nothing
	''' to COM callers.
	''' </summary>
	Dim _name As String = String.Empty
	Dim _class As String = String.Empty
	Dim _description As String = String.Empty
	Dim _priority As Integer
	Dim _libraryModel As OLSysIInterop71.LibraryModelTyp = OLSysIInterop71.LibraryModelTyp.olLibraryModelCom
    Dim _assemblyIdentifier As String = String.Empty
    Dim _checkAssemblyVersion As Boolean

#End Region
End Class
End Namespace
