Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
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
        '''  Returns the ResourceManagerFactory used for this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManagerFactory() As Global.Renlarex.Core.Resources.ResourceManagerFactory
            Get
                If Object.ReferenceEquals(_factory, Nothing) Then
                    _factory = New Global.Renlarex.Core.Resources.ResourceManagerFactory("Renlarex.OfficeLine.Saip.Resources", GetType(Resources).Assembly)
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
        
        Friend ReadOnly Property TokenNotValid() As String
            Get
                Return ResourceManager.GetString("TokenNotValid", _resourceCulture)
            End Get
        End Property
        
        Friend Function TokenNotValidFormat(ByVal arg0 As Object) As String
            Return String.Format(TokenNotValid, arg0)
        End Function
    End Module
End Namespace
