namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core.ComponentModel;
	
	[System.Serializable]
	public class IVBelegeHistorieItem : EntityItem
	{
		#region Public constants

		/// <summary>
		/// FieldID-Konstante für das IVBelegeHistorieItem-Feld Zaehlliste
		/// </summary>
		public const string ZaehllisteFieldID					= "Zaehlliste";
		/// <summary>
		/// FieldID-Konstante für das IVBelegeHistorieItem-Feld Jahr
		/// </summary>
		public const string JahrFieldID							= "Jahr";
		/// <summary>
		/// FieldID-Konstante für das IVBelegeHistorieItem-Feld Mandant
		/// </summary>
		public const string MandantFieldID						= "Mandant";
		/// <summary>
		/// FieldID-Konstante für das IVBelegeHistorieItem-Feld IstManuell
		/// </summary>
		public const string IstManuellFieldID					= "IstManuell";
		/// <summary>
		/// FieldID-Konstante für das IVBelegeHistorieItem-Feld Zaehldatum
		/// </summary>
		public const string ZaehldatumFieldID					= "Zaehldatum";
		/// <summary>
		/// FieldID-Konstante für das IVBelegeHistorieItem-Feld ZaehllisteID
		/// </summary>
		public const string ZaehllisteIDFieldID					= "ZaehllisteID";
		/// <summary>
		/// FieldID-Konstante für das IVBelegeHistorieItem-Feld Eroeffnungsdatum
		/// </summary>
		public const string EroeffnungsdatumFieldID				= "Eroeffnungsdatum";
		/// <summary>
		/// FieldID-Konstante für das IVBelegeHistorieItem-Feld Gruppe
		/// </summary>
		public const string GruppeFieldID						= "Gruppe";
		/// <summary>
		/// FieldID-Konstante für das IVBelegeHistorieItem-Feld Gruppenbezeichnung
		/// </summary>
		public const string GruppenbezeichnungFieldID			= "Gruppenbezeichnung";
		/// <summary>
		/// FieldID-Konstante für das IVBelegeHistorieItem-Feld Kontrolleur
		/// </summary>
		public const string KontrolleurFieldID					= "Kontrolleur";
		/// <summary>
		/// FieldID-Konstante für das IVBelegeHistorieItem-Feld Kontrolleurbezeichnung
		/// </summary>
		public const string KontrolleurbezeichnungFieldID		= "Kontrolleurbezeichnung";
		/// <summary>
		/// FieldID-Konstante für das IVBelegeHistorieItem-Feld Buchhalter
		/// </summary>
		public const string BuchhalterFieldID					= "Buchhalter";
		/// <summary>
		/// FieldID-Konstante für das IVBelegeHistorieItem-Feld Userdescription
		/// </summary>
		public const string UserdescriptionFieldID				= "Userdescription";
		/// <summary>
		/// FieldID-Konstante für das IVBelegeHistorieItem-Feld Erfassungsdatum
		/// </summary>
		public const string ErfassungsdatumFieldID				= "Erfassungsdatum";
		/// <summary>
		/// FieldID-Konstante für das IVBelegeHistorieItem-Feld Buchungsdatum
		/// </summary>
		public const string BuchungsdatumFieldID				= "Buchungsdatum";
		/// <summary>
		/// FieldID-Konstante für das IVBelegeHistorieItem-Feld Erfassungsart
		/// </summary>
		public const string ErfassungsartFieldID				= "Erfassungsart";
		/// <summary>
		/// FieldID-Konstante für das IVBelegeHistorieItem-Feld SortItem
		/// </summary>
		public const string SortItemFieldID						= "SortItem";
		/// <summary>
		/// FieldID-Konstante für das IVBelegeHistorieItem-Feld Inventurmethode
		/// </summary>
		public const string InventurmethodeFieldID				= "Inventurmethode";
		/// <summary>
		/// FieldID-Konstante für das IVBelegeHistorieItem-Feld PermanenteIVUebernahme
		/// </summary>
		public const string PermanenteIVUebernahmeFieldID		= "PermanenteIVUebernahme";
		/// <summary>
		/// FieldID-Konstante für das IVBelegeHistorieItem-Feld Timestamp
		/// </summary>
		public const string TimestampFieldID					= "Timestamp";
		#endregion

		#region Public construtors

		/// <summary>
		/// Initializes a new instance of the <see cref="IVBelegeHistorieItem"/> class.
		/// </summary>
		public IVBelegeHistorieItem() 
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="IVBelegeHistorieItem"/> class.
		/// </summary>
		/// <param name="jahr">Wert für das Jahr neue Entity.</param>
		/// <param name="mandant">Wert für das Mandant neue Entity.</param>
		/// <param name="zaehllisteID">Wert für das ZaehllisteID neue Entity.</param>
		public IVBelegeHistorieItem(System.Int16 jahr, System.Int16 mandant, System.Int32 zaehllisteID) 
		{
			// Jahr, Mandant and ZaehllisteID together form the key that Fetch, Delete and FindItem
			// match on, so all three must be set before the item is saved or looked up.
			this.Jahr = jahr;
			this.Mandant = mandant;
			this.ZaehllisteID = zaehllisteID;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="IVBelegeHistorieItem"/> class.
		/// </summary>
		/// <param name="source">Die zu clonende Entity.</param>
		public IVBelegeHistorieItem(IVBelegeHistorieItem source) 
		{
			// Clone copies every field including the key, so unlike the IVBelegeItem copy
			// constructor the copy keeps the source's ZaehllisteID and points at the same archived
			// count list.
			this.Clone(source);
		}
		#endregion

		#region Public properties

		/// <summary>
		/// Eigenschaft für Feld der IVBelegeHistorie-Tabelle für Zaehlliste
		/// </summary>
		public string Zaehlliste 
		{
			// Returns null when the field holds no value; use ZaehllisteValue where a non-null
			// string is needed.
			get { return this.GetNullableString(ZaehllisteFieldID); }
			set { this[ZaehllisteFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegeHistorie-Tabelle für Zaehlliste
		/// </summary>
		[System.ComponentModel.Browsable(false), HiddenForDataBinding]
		public string ZaehllisteValue 
		{
			// Read-only counterpart of Zaehlliste that goes through GetString instead of
			// GetNullableString; hidden from property grids and data binding so bound views show
			// only the nullable property.
			get { return this.GetString(ZaehllisteFieldID); }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegeHistorie-Tabelle für Jahr
		/// </summary>
		public System.Int16 Jahr 
		{
			get { return this.GetInt16(JahrFieldID); }
			set { this[JahrFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegeHistorie-Tabelle für Mandant
		/// </summary>
		public System.Int16 Mandant 
		{
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegeHistorie-Tabelle für IstManuell
		/// </summary>
		public System.Boolean IstManuell 
		{
			// The column stores a flag as Int16, and Convert.ToBoolean treats any non-zero value
			// as true, so both -1 and 1 read back as true.
			get { return System.Convert.ToBoolean(this.GetInt16(IstManuellFieldID)); }
			set
			{
				if (value)
				{
					// True is written as -1, not 1, so the stored value matches other flag
					// columns; keep -1 if the column is also read outside this class.
					this[IstManuellFieldID] = (System.Int16)(-1);
				}
				else
				{
					this[IstManuellFieldID] = (System.Int16)(0);
				}
			}
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegeHistorie-Tabelle für Zaehldatum
		/// </summary>
		public System.Nullable<System.DateTime> Zaehldatum 
		{
			// Null means the date was never set; ZaehldatumValue reads the same field through
			// GetDateTime for callers that need a plain DateTime.
			get { return this.GetNullableDateTime(ZaehldatumFieldID); }
			set { this[ZaehldatumFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegeHistorie-Tabelle für Zaehldatum
		/// </summary>
		[System.ComponentModel.Browsable(false), HiddenForDataBinding]
		public System.DateTime ZaehldatumValue 
		{
			get { return this.GetDateTime(ZaehldatumFieldID); }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegeHistorie-Tabelle für ZaehllisteID
		/// </summary>
		public System.Int32 ZaehllisteID 
		{
			// Third key part; an item built with the default constructor has no value here until
			// it is assigned.
			get { return this.GetInt32(ZaehllisteIDFieldID); }
			set { this[ZaehllisteIDFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegeHistorie-Tabelle für Eroeffnungsdatum
		/// </summary>
		public System.Nullable<System.DateTime> Eroeffnungsdatum 
		{
			get { return this.GetNullableDateTime(EroeffnungsdatumFieldID); }
			set { this[EroeffnungsdatumFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegeHistorie-Tabelle für Eroeffnungsdatum
		/// </summary>
		[System.ComponentModel.Browsable(false), HiddenForDataBinding]
		public System.DateTime EroeffnungsdatumValue 
		{
			get { return this.GetDateTime(EroeffnungsdatumFieldID); }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegeHistorie-Tabelle für Gruppe
		/// </summary>
		public string Gruppe 
		{
			get { return this.GetNullableString(GruppeFieldID); }
			set { this[GruppeFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegeHistorie-Tabelle für Gruppe
		/// </summary>
		[System.ComponentModel.Browsable(false), HiddenForDataBinding]
		public string GruppeValue 
		{
			get { return this.GetString(GruppeFieldID); }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegeHistorie-Tabelle für Gruppenbezeichnung
		/// </summary>
		public string Gruppenbezeichnung 
		{
			get { return this.GetNullableString(GruppenbezeichnungFieldID); }
			set { this[GruppenbezeichnungFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegeHistorie-Tabelle für Gruppenbezeichnung
		/// </summary>
		[System.ComponentModel.Browsable(false), HiddenForDataBinding]
		public string GruppenbezeichnungValue 
		{
			get { return this.GetString(GruppenbezeichnungFieldID); }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegeHistorie-Tabelle für Kontrolleur
		/// </summary>
		public string Kontrolleur 
		{
			get { return this.GetNullableString(KontrolleurFieldID); }
			set { this[KontrolleurFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegeHistorie-Tabelle für Kontrolleur
		/// </summary>
		[System.ComponentModel.Browsable(false), HiddenForDataBinding]
		public string KontrolleurValue 
		{
			get { return this.GetString(KontrolleurFieldID); }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegeHistorie-Tabelle für Kontrolleurbezeichnung
		/// </summary>
		public string Kontrolleurbezeichnung 
		{
			get { return this.GetNullableString(KontrolleurbezeichnungFieldID); }
			set { this[KontrolleurbezeichnungFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegeHistorie-Tabelle für Kontrolleurbezeichnung
		/// </summary>
		[System.ComponentModel.Browsable(false), HiddenForDataBinding]
		public string KontrolleurbezeichnungValue 
		{
			get { return this.GetString(KontrolleurbezeichnungFieldID); }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegeHistorie-Tabelle für Buchhalter
		/// </summary>
		public string Buchhalter 
		{
			get { return this.GetNullableString(BuchhalterFieldID); }
			set { this[BuchhalterFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegeHistorie-Tabelle für Buchhalter
		/// </summary>
		[System.ComponentModel.Browsable(false), HiddenForDataBinding]
		public string BuchhalterValue 
		{
			get { return this.GetString(BuchhalterFieldID); }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegeHistorie-Tabelle für Userdescription
		/// </summary>
		public string Userdescription 
		{
			get { return this.GetNullableString(UserdescriptionFieldID); }
			set { this[UserdescriptionFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegeHistorie-Tabelle für Userdescription
		/// </summary>
		[System.ComponentModel.Browsable(false), HiddenForDataBinding]
		public string UserdescriptionValue 
		{
			get { return this.GetString(UserdescriptionFieldID); }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegeHistorie-Tabelle für Erfassungsdatum
		/// </summary>
		public System.Nullable<System.DateTime> Erfassungsdatum 
		{
			get { return this.GetNullableDateTime(ErfassungsdatumFieldID); }
			set { this[ErfassungsdatumFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegeHistorie-Tabelle für Erfassungsdatum
		/// </summary>
		[System.ComponentModel.Browsable(false), HiddenForDataBinding]
		public System.DateTime ErfassungsdatumValue 
		{
			get { return this.GetDateTime(ErfassungsdatumFieldID); }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegeHistorie-Tabelle für Buchungsdatum
		/// </summary>
		public System.Nullable<System.DateTime> Buchungsdatum 
		{
			get { return this.GetNullableDateTime(BuchungsdatumFieldID); }
			set { this[BuchungsdatumFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegeHistorie-Tabelle für Buchungsdatum
		/// </summary>
		[System.ComponentModel.Browsable(false), HiddenForDataBinding]
		public System.DateTime BuchungsdatumValue 
		{
			get { return this.GetDateTime(BuchungsdatumFieldID); }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegeHistorie-Tabelle für Erfassungsart
		/// </summary>
		public System.Int16 Erfassungsart 
		{
			// Here Erfassungsart is a plain Int16, while IVBelegeItem maps the same field name as
			// a nullable Int16, so values moved between the two types must handle null.
			get { return this.GetInt16(ErfassungsartFieldID); }
			set { this[ErfassungsartFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegeHistorie-Tabelle für SortItem
		/// </summary>
		public string SortItem 
		{
			get { return this.GetNullableString(SortItemFieldID); }
			set { this[SortItemFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegeHistorie-Tabelle für SortItem
		/// </summary>
		[System.ComponentModel.Browsable(false), HiddenForDataBinding]
		public string SortItemValue 
		{
			get { return this.GetString(SortItemFieldID); }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegeHistorie-Tabelle für Inventurmethode
		/// </summary>
		public System.Int16 Inventurmethode 
		{
			// Plain Int16 here but nullable in IVBelegeItem; copying a null Inventurmethode from a
			// count list into this archive type needs a default chosen by the caller.
			get { return this.GetInt16(InventurmethodeFieldID); }
			set { this[InventurmethodeFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegeHistorie-Tabelle für PermanenteIVUebernahme
		/// </summary>
		public System.Nullable<System.DateTime> PermanenteIVUebernahme 
		{
			get { return this.GetNullableDateTime(PermanenteIVUebernahmeFieldID); }
			set { this[PermanenteIVUebernahmeFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegeHistorie-Tabelle für PermanenteIVUebernahme
		/// </summary>
		[System.ComponentModel.Browsable(false), HiddenForDataBinding]
		public System.DateTime PermanenteIVUebernahmeValue 
		{
			get { return this.GetDateTime(PermanenteIVUebernahmeFieldID); }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegeHistorie-Tabelle für Timestamp
		/// </summary>
		[System.ComponentModel.Browsable(false), HiddenForDataBinding]
		public byte[] Timestamp 
		{
			// Row version used by the adapter; hidden from binding and should not be edited by
			// hand, or a later save may be refused as a conflicting change.
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>
		/// Gets type of entity.
		/// </summary>
		/// <value>The type of entity.</value>
		public override System.Type EntityType 
		{
			get { return typeof(IVBelegeHistorieItem); }
		}
		#endregion

		#region Public static methods

		/// <summary>
		/// Erstellt eine neue Instanz von IVBelegeHistorieItem.
		/// </summary>
		public static IVBelegeHistorieItem Create(IEntityAdapter adapter, System.Int16 jahr, System.Int16 mandant, System.Int32 zaehllisteID) 
		{
			// The adapter is attached so the new item can be saved through it; nothing is written
			// to the database here.
			return new IVBelegeHistorieItem(jahr, mandant, zaehllisteID)
			{
				Adapter = adapter
			};
		}

		/// <summary>
		/// Erstellt eine neue Instanz der Klasse <see cref="IVBelegeHistorieItem"/> und befüllt diese anhand der angegebenen Schlüsselwerte.</summary>
		/// <returns>
		/// Returns the instance of item
		/// </returns>
		public static IVBelegeHistorieItem Fetch(IEntityAdapter adapter, System.Int16 jahr, System.Int16 mandant, System.Int32 zaehllisteID) 
		{			
			// Reads committed data only; pass true to the overload to see rows that other
			// transactions have not committed yet.
			return Fetch(adapter, jahr, mandant, zaehllisteID, false);
		}
		
		/// <summary>
		/// Erstellt eine neue Instanz der Klasse <see cref="IVBelegeHistorieItem"/> und befüllt diese anhand der angegebenen Schlüsselwerte.</summary>
		/// <param name="adapter">Die Datenbankverbindung</param>
		/// <param name="jahr">First Part of Primary-Key</param>
		/// <param name="mandant">Second Part of Primary-Key</param>
		/// <param name="zaehllisteID">Third Part of Primary-Key</param>
		/// <param name="uncommittedSnapshot">include uncommitted data</param>
		/// <returns>return the instance of IVBelegeHistorieItem</returns>
		public static IVBelegeHistorieItem Fetch(IEntityAdapter adapter, System.Int16 jahr, System.Int16 mandant, System.Int32 zaehllisteID, bool uncommittedSnapshot) 
		{
			var queryParameters = new QueryParameterList();
			// Set before the clause parameters so the whole query runs with the chosen snapshot
			// mode.
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			queryParameters.AddClauseParameter(JahrFieldID, jahr);
			queryParameters.AddClauseParameter(MandantFieldID, mandant);
			queryParameters.AddClauseParameter(ZaehllisteIDFieldID, zaehllisteID);
			// The three clause parameters cover the full key, so at most one row matches.
			return Fetch(adapter, queryParameters);
		}

		/// <summary>
		/// Erstellt eine neue Instanz der Klasse <see cref="IVBelegeHistorieItem"/> und befüllt diese anhand der angegebenen Schlüsselwerte.</summary>
		/// <param name="adapter">Die Datenbankverbindung</param>
		/// <param name="parameters">QueryParameter</param>
		/// <returns>return the instance of IVBelegeHistorieItem</returns>
		public static IVBelegeHistorieItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
		{
			return adapter.Fetch <IVBelegeHistorieItem>(parameters);
		}
		
		/// <summary>
		/// Löscht eine Instanz von IVBelegeHistorieItem anhand der übergebenen Parameter aus der Datenbank.
		/// </summary>
		/// <param name="adapter">Verbindung zur Datenbank.</param>
		/// <param name="jahr">Jahr des Beleges.</param>
		/// <param name="mandant">Mandant des Beleges</param>
		/// <param name="zaehllisteID">ID des Beleges</param>
		public static bool Delete(IEntityAdapter adapter, System.Int16 jahr, System.Int16 mandant, System.Int32 zaehllisteID) 
		{
			// Only the key fields are filled in, which is enough for TryDelete to target the row
			// without loading it first.
			IVBelegeHistorieItem item = new IVBelegeHistorieItem(jahr, mandant, zaehllisteID);
			// Returns false rather than throwing when the delete does not succeed, so callers must
			// check the result.
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion

		#region Protected Methods
		/// <summary>
		/// Updates the constrained data.
		/// </summary>
		/// <param name="childEntity">The child entity.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{

		}
		#endregion

	 }

	 [System.Serializable]
	 public class IVBelegeHistorieSet : EntitySet<IVBelegeHistorieItem>
	 {		
		#region Public construtors

		/// <summary>
		/// Initializes a new instance of the <see cref="IVBelegeHistorieSet"/> class.
		/// </summary>
		public IVBelegeHistorieSet() { }

		#endregion

		#region Public properties

		/// <summary>
		/// Gets type of entity.
		/// </summary>
		/// <value>The type of entity.</value>
		public override System.Type EntityType 
		{
			// Must name the item type so the adapter builds IVBelegeHistorieItem rows when filling
			// this set.
			get { return typeof(IVBelegeHistorieItem); }
		}
		#endregion

		#region Public static methods

		/// <summary>
		///  Erstellt eine neue Instanz der Klasse <see cref="IVBelegeHistorieSet"/> und befüllt diese anhand der angegebenen Schlüsselwerte.</summary>
		/// <returns>
		/// Returns the instance of set
		/// </returns>
		public static IVBelegeHistorieSet Fetch(IEntityAdapter adapter, System.Int16 mandant) 
		{			
			// Loads every archived count list of one client, across all years, with committed data
			// only.
			return Fetch (adapter, mandant, false);
		}

		/// <summary>
		///  Erstellt eine neue Instanz der Klasse <see cref="IVBelegeHistorieSet"/> und befüllt diese anhand der angegebenen Schlüsselwerte.</summary>
		/// <param name="adapter">Die Datenbankverbindung</param>
		/// <param name="mandant">Mandant</param>
		/// <param name="uncommittedSnapshot">include uncommitted data</param>
		/// <returns>Returns the instance of set</returns>
		public static IVBelegeHistorieSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot) 
		{
			var queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// Filters on Mandant alone, so the set can hold several years and count lists for that
			// client.
			queryParameters.AddClauseParameter(IVBelegeHistorieItem.MandantFieldID, mandant);
			return Fetch(adapter, queryParameters);
		}

		/// <summary>
		/// Erstellt eine neue Instanz der Klasse <see cref="IVBelegeHistorieSet"/> und befüllt diese anhand der angegebenen Schlüsselwerte.</summary>
		/// <param name="adapter">Die Datenbankverbindung</param>
		/// <param name="parameters">QueryParameter</param>
		/// <returns>Returns the instance of set</returns>
		 public static IVBelegeHistorieSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
		{
			return adapter.Fetch <IVBelegeHistorieSet>(parameters);
		}
		#endregion

		#region FindItem

		#region FindItem(jahr, mandant, zaehllisteID)
		/// <summary>
		/// Searches in current Set for item with passed Key-Values.
		/// </summary>
		public IVBelegeHistorieItem FindItem(System.Int16 jahr, System.Int16 mandant, System.Int32 zaehllisteID)
		{		
			// Searches only the items already loaded into this set and does not query the
			// database; the result is null if nothing matches.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals(IVBelegeHistorieItem.JahrFieldID, jahr);
			predicates.AddEquals(IVBelegeHistorieItem.MandantFieldID, mandant);
			predicates.AddEquals(IVBelegeHistorieItem.ZaehllisteIDFieldID, zaehllisteID);
			// The three equality predicates cover the full key, so FindFirst finds at most one
			// match in a set loaded from the key-unique table.
			return this.FindFirst(predicates);
		}
		#endregion


		#endregion
	 }
}
