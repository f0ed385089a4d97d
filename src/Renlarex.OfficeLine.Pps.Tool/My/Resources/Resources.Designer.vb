Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Renlarex.Shared.Tools.VsResourceGenerator.SageResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private _factory As Global.Renlarex.Core.Resources.ResourceManagerFactory
        
        Private _resourceCulture As Global.System.Globalization.CultureInfo = Global.System.Globalization.CultureInfo.CurrentCulture
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return _resourceCulture
            End Get
            Set
                _resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Returns the ResourceManagerFactory used for this class. DO NOT ALTER THIS CODE!
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManagerFactory() As Global.Renlarex.Core.Resources.ResourceManagerFactory
            Get
                If Object.ReferenceEquals(_factory, Nothing) Then
                    _factory = New Global.Renlarex.Core.Resources.ResourceManagerFactory("Renlarex.OfficeLine.Pps.Tool.Resources", GetType(Resources).Assembly)
                End If
                Return _factory
            End Get
        End Property
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                Return ResourceManagerFactory.GetResourceManager(_resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property AllgemeineErrorMeldung() As String
            Get
                Return ResourceManager.GetString("AllgemeineErrorMeldung", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorSerienNrBereitsGebucht() As String
            Get
                Return ResourceManager.GetString("ErrorSerienNrBereitsGebucht", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ja() As String
            Get
                Return ResourceManager.GetString("Ja", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Nein() As String
            Get
                Return ResourceManager.GetString("Nein", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property NoValidLicenceException() As String
            Get
                Return ResourceManager.GetString("NoValidLicenceException", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RessourceTypAgArbeitsplatz() As String
            Get
                Return ResourceManager.GetString("RessourceTypAgArbeitsplatz", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RessourceTypAgKapazitaetsgruppe() As String
            Get
                Return ResourceManager.GetString("RessourceTypAgKapazitaetsgruppe", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RessourceTypAgMitarbeiter() As String
            Get
                Return ResourceManager.GetString("RessourceTypAgMitarbeiter", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ruestzeiten() As String
            Get
                Return ResourceManager.GetString("Ruestzeiten", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property WorkInProgress() As String
            Get
                Return ResourceManager.GetString("WorkInProgress", _resourceCulture)
            End Get
        End Property
        
        Friend Function ErrorSerienNrBereitsGebuchtFormat(ByVal arg0 As Object, ByVal arg1 As Object) As String
            Return String.Format(ErrorSerienNrBereitsGebucht, arg0, arg1)
        End Function
    End Module
End Namespace
