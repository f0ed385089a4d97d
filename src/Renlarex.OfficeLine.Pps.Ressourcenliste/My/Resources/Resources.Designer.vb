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
                    _factory = New Global.Renlarex.Core.Resources.ResourceManagerFactory("Renlarex.OfficeLine.Pps.Ressourcenliste.Resources", GetType(Resources).Assembly)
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
        
        Friend ReadOnly Property AntwortJa() As String
            Get
                Return ResourceManager.GetString("AntwortJa", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property AntwortNein() As String
            Get
                Return ResourceManager.GetString("AntwortNein", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FehlerArbeitsgangPositionLesen() As String
            Get
                Return ResourceManager.GetString("FehlerArbeitsgangPositionLesen", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FehlerArtikelgewichtRechnen() As String
            Get
                Return ResourceManager.GetString("FehlerArtikelgewichtRechnen", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FehlerArtikelgewichtSpeichern() As String
            Get
                Return ResourceManager.GetString("FehlerArtikelgewichtSpeichern", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FehlerArtikelZirkelbezug() As String
            Get
                Return ResourceManager.GetString("FehlerArtikelZirkelbezug", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FehlerFehlendeLizenz() As String
            Get
                Return ResourceManager.GetString("FehlerFehlendeLizenz", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FehlerIstRessourcenliste() As String
            Get
                Return ResourceManager.GetString("FehlerIstRessourcenliste", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FehlerLesenArtikelstamm() As String
            Get
                Return ResourceManager.GetString("FehlerLesenArtikelstamm", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FehlerPruefenZirkelbezug() As String
            Get
                Return ResourceManager.GetString("FehlerPruefenZirkelbezug", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FehlerSchreibenArbeitsgangPosition() As String
            Get
                Return ResourceManager.GetString("FehlerSchreibenArbeitsgangPosition", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FehlerSchreibenRessourcenPosition() As String
            Get
                Return ResourceManager.GetString("FehlerSchreibenRessourcenPosition", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FehlerSchreibenRessourcenTemp() As String
            Get
                Return ResourceManager.GetString("FehlerSchreibenRessourcenTemp", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FehlerSetzenArbeitsgang() As String
            Get
                Return ResourceManager.GetString("FehlerSetzenArbeitsgang", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FehlerSetzenArbeitsgangPositionStandard() As String
            Get
                Return ResourceManager.GetString("FehlerSetzenArbeitsgangPositionStandard", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FehlerSetzenArbeitsplatz() As String
            Get
                Return ResourceManager.GetString("FehlerSetzenArbeitsplatz", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FehlerSetzenKapazitaetsgruppe() As String
            Get
                Return ResourceManager.GetString("FehlerSetzenKapazitaetsgruppe", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FehlerSetzenMengenVariante() As String
            Get
                Return ResourceManager.GetString("FehlerSetzenMengenVariante", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FehlerSetzenRessourceArbeitsgang() As String
            Get
                Return ResourceManager.GetString("FehlerSetzenRessourceArbeitsgang", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FehlerSetzenRessourceFremdarbeit() As String
            Get
                Return ResourceManager.GetString("FehlerSetzenRessourceFremdarbeit", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FehlerSetzenRessourceMaterial() As String
            Get
                Return ResourceManager.GetString("FehlerSetzenRessourceMaterial", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FehlerSetzenRessourcenMitarbeiter() As String
            Get
                Return ResourceManager.GetString("FehlerSetzenRessourcenMitarbeiter", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FehlerSetzenRessourceWerkzeug() As String
            Get
                Return ResourceManager.GetString("FehlerSetzenRessourceWerkzeug", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FehlerSetzenVarianteAlle() As String
            Get
                Return ResourceManager.GetString("FehlerSetzenVarianteAlle", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FehlerSetzenVarianteNaechste() As String
            Get
                Return ResourceManager.GetString("FehlerSetzenVarianteNaechste", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FehlerSpeichernRessourceArbeitsgang() As String
            Get
                Return ResourceManager.GetString("FehlerSpeichernRessourceArbeitsgang", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FehlerSpeichernRessourcenKopf() As String
            Get
                Return ResourceManager.GetString("FehlerSpeichernRessourcenKopf", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FehlerSpeichernRessourcenPositionen() As String
            Get
                Return ResourceManager.GetString("FehlerSpeichernRessourcenPositionen", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FehlerTempDatenLoeschen() As String
            Get
                Return ResourceManager.GetString("FehlerTempDatenLoeschen", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FehlerUngueltigerArbeitsplatz() As String
            Get
                Return ResourceManager.GetString("FehlerUngueltigerArbeitsplatz", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FehlerValidierungVariante() As String
            Get
                Return ResourceManager.GetString("FehlerValidierungVariante", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PositionenLesen() As String
            Get
                Return ResourceManager.GetString("PositionenLesen", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PositionenSchreiben() As String
            Get
                Return ResourceManager.GetString("PositionenSchreiben", _resourceCulture)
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
        
        Friend ReadOnly Property WarningInvalidDefaultArbeitsplatz() As String
            Get
                Return ResourceManager.GetString("WarningInvalidDefaultArbeitsplatz", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Returns the formatted resource string on basis of the specified resource number.
        '''</summary>
        Friend Function GetString(ByVal resourceNumber As Short) As String
            Dim resourceName As String = ("str" _
                        + (resourceNumber.ToString("#####", Global.System.Globalization.CultureInfo.InvariantCulture) & ""))
            Return ResourceManager.GetString(resourceName, _resourceCulture)
        End Function
        
        Friend Function FehlerArtikelZirkelbezugFormat(ByVal arg0 As Object) As String
            Return String.Format(FehlerArtikelZirkelbezug, arg0)
        End Function
        
        Friend Function FehlerLesenArtikelstammFormat(ByVal arg0 As Object) As String
            Return String.Format(FehlerLesenArtikelstamm, arg0)
        End Function
    End Module
End Namespace
