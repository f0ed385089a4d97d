Imports System.Reflection
Imports Renlarex.OfficeLine.Engine
Imports Renlarex.OfficeLine.Shared.HelpDb

''' <summary>
'''   Basisklasse für AG-Positionen (Fertigungspositionen und Vertragsüberstellungen).
''' </summary>
Public MustInherit Class ArbeitsgangPositionBase

#Region "Membervariables"

  ''' <summary>
  ''' Stays Nothing after the default constructor. RessourceMatchcodeAG dereferences it for
  ''' Arbeitsplatz, Kapazitaetsgruppe and Mitarbeiter, so assign Mandant before reading the
  ''' matchcode.
  ''' </summary>
  Private _mandant As Mandant

  Private _ressourceTypAg As Konstanten.RessourcenListeTypKapazitaetsstellenArten
  Private _ressourceNummerAg As String = String.Empty
  Private _ressourceMatchcodeAg As String = String.Empty

#End Region

#Region "Constructor"

  ''' <summary>
  '''   Default-Konstruktor
  ''' </summary>
  Protected Sub New()
  End Sub

  ''' <summary>
  '''   Konstruktor zur Angabe des aktuellen Mandanten.
  ''' </summary>
  ''' <param name="mandant">Der aktuelle Mandant.</param>
  Protected Sub New(ByVal mandant As Mandant)
    ' The parameter name is taken by reflection, so the exception reports "mandant".
    If mandant Is Nothing Then Throw New ArgumentNullException(MethodBase.GetCurrentMethod.GetParameters(0).Name)

    _mandant = mandant
  End Sub

#End Region

#Region "Properties"

  Public Property Mandant As Mandant
    Get
      Return _mandant
    End Get
    Set(ByVal value As Mandant)
      _mandant = value
    End Set
  End Property

  ''' <summary>
  '''   Der dem Schlüsselfeld <see cref="RessourceNummerAG">RessourceNummerAG</see> zugeordnete Matchcode.
  ''' </summary>
  ''' <remarks>Der Matchcode wird aus dem Schlüsselfeld-Wert ermittelt beim ersten Zugriff auf dieses Property.</remarks>
  Public Property RessourceMatchcodeAG As String
    Get
      ' An empty string also means "not loaded yet". A lookup that finds no matchcode is
      ' therefore repeated on every read. Changing RessourceNummerAG or RessourceTypAG later
      ' does not clear a matchcode already cached.
      If _ressourceMatchcodeAg = String.Empty Then
        ' No type or no number returns empty without a database access.
        If RessourceTypAG = Konstanten.RessourcenListeTypKapazitaetsstellenArten.keine OrElse RessourceNummerAG = String.Empty Then Return String.Empty

        Dim tableName As String
        Dim where As String
        Select Case RessourceTypAG
          Case Konstanten.RessourcenListeTypKapazitaetsstellenArten.Arbeitsplatz
            tableName = "KHKPpsArbeitsplaetze"
            where = " Arbeitsplatznummer = " & Core.Tools.SqlStrings.ToSqlString(RessourceNummerAG)
          Case Konstanten.RessourcenListeTypKapazitaetsstellenArten.Kapazitaetsgruppe
            tableName = "KHKPpsKapGruppen"
            where = " KapGruppe = " & Core.Tools.SqlStrings.ToSqlString(RessourceNummerAG)
          Case Konstanten.RessourcenListeTypKapazitaetsstellenArten.Mitarbeiter
            tableName = "KHKMitarbeiter"
            where = " Nummer = " & Core.Tools.SqlStrings.ToSqlString(RessourceNummerAG)
          ' Only these three types have a lookup table; any other value yields an empty
          ' matchcode.
          Case Else
            Return String.Empty
        End Select

        where &= " AND Mandant = " & _mandant.Id
        ' The ReadUncommitted hint lets the lookup read uncommitted rows.
        _ressourceMatchcodeAg = _mandant.MainDevice.Lookup.GetString("Matchcode", tableName & " WITH(ReadUncommitted)", where, String.Empty)
      End If

      Return _ressourceMatchcodeAg
    End Get
    Set(value As String)
      _ressourceMatchcodeAg = value
    End Set
  End Property

  ''' <summary>
  '''   Die Nummer der AG-Ressource (Arbeitsplatz, Kapazitätsgruppe, Mitarbeiter, ...). Die Bedeutung
  '''   dieses Feldes hängt von <see cref="RessourceTypAG"/> ab.
  ''' </summary>
  ''' <remarks>
  '''   <seealso cref="RessourceMatchcodeAG"/>
  '''   <seealso cref="RessourceTypAG"/>
  ''' </remarks>
  Public Property RessourceNummerAG As String
    Get
      Return _ressourceNummerAg
    End Get
    Set(value As String)
      _ressourceNummerAg = value
    End Set
  End Property

  ''' <summary>
  '''   Die Bezeichnung des Ressourcen-Typs AG.
  ''' </summary>
  Public ReadOnly Property RessourceTypAGText As String
    Get
      Dim text As String
      Select Case RessourceTypAG
        Case Konstanten.RessourcenListeTypKapazitaetsstellenArten.Arbeitsplatz
          text = My.Resources.RessourceTypAgArbeitsplatz
        Case Konstanten.RessourcenListeTypKapazitaetsstellenArten.Kapazitaetsgruppe
          text = My.Resources.RessourceTypAgKapazitaetsgruppe
        Case Konstanten.RessourcenListeTypKapazitaetsstellenArten.Mitarbeiter
          text = My.Resources.RessourceTypAgMitarbeiter
        Case Else
          text = String.Empty
      End Select

      Return text
    End Get
  End Property

  ''' <summary>
  '''   Der Typ der Ressource, die durch den Arbeitsgang belegt wird (Arbeitsplatz, Kapazitätsgruppe, Mitarbeiter, ...).
  ''' </summary>
  Public Property RessourceTypAG As Konstanten.RessourcenListeTypKapazitaetsstellenArten
    Get
      Return _ressourceTypAg
    End Get
    Set(value As Konstanten.RessourcenListeTypKapazitaetsstellenArten)
      _ressourceTypAg = value
    End Set
  End Property


  ''' <summary>
  ''' Maps the resource type to a fixed class name, and to an empty string for keine or any other
  ''' value. Keep the three cases in step with RessourceTypAGText and the matchcode lookup.
  ''' </summary>
  Public Function RessourceTypAGToOLClass() As String
    Select Case RessourceTypAG
      Case Konstanten.RessourcenListeTypKapazitaetsstellenArten.Arbeitsplatz
        Return "Arbeitsplatz"
      Case Konstanten.RessourcenListeTypKapazitaetsstellenArten.Kapazitaetsgruppe
        Return "Kapazitaetsgruppe"
      Case Konstanten.RessourcenListeTypKapazitaetsstellenArten.Mitarbeiter
        Return "Mitarbeiter"
      Case Else
        Return ""
    End Select
  End Function

#End Region

End Class
