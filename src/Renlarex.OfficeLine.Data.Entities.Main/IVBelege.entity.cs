namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core.ComponentModel;
	
	[System.Serializable]
	public class IVBelegeItem : EntityItem
	{
		#region Public constants

		/// <summary>
		/// FieldID-Konstante für das IVBelegeItem-Feld Zaehlliste
		/// </summary>
		public const string ZaehllisteFieldID					= "Zaehlliste";
		/// <summary>
		/// FieldID-Konstante für das IVBelegeItem-Feld Jahr
		/// </summary>
		public const string JahrFieldID							= "Jahr";
		/// <summary>
		/// FieldID-Konstante für das IVBelegeItem-Feld Mandant
		/// </summary>
		public const string MandantFieldID						= "Mandant";
		/// <summary>
		/// FieldID-Konstante für das IVBelegeItem-Feld IstManuell
		/// </summary>
		public const string IstManuellFieldID					= "IstManuell";
		/// <summary>
		/// FieldID-Konstante für das IVBelegeItem-Feld Zaehldatum
		/// </summary>
		public const string ZaehldatumFieldID					= "Zaehldatum";
		/// <summary>
		/// FieldID-Konstante für das IVBelegeItem-Feld IstZaehllisteGedruckt
		/// </summary>
		public const string IstZaehllisteGedrucktFieldID		= "IstZaehllisteGedruckt";
		/// <summary>
		/// FieldID-Konstante für das IVBelegeItem-Feld IstVerbucht
		/// </summary>
		public const string IstVerbuchtFieldID					= "IstVerbucht";
		/// <summary>
		/// FieldID-Konstante für das IVBelegeItem-Feld ZaehllisteID
		/// </summary>
		public const string ZaehllisteIDFieldID					= "ZaehllisteID";
		/// <summary>
		/// FieldID-Konstante für das IVBelegeItem-Feld Eroeffnungsdatum
		/// </summary>
		public const string EroeffnungsdatumFieldID				= "Eroeffnungsdatum";
		/// <summary>
		/// FieldID-Konstante für das IVBelegeItem-Feld Gruppe
		/// </summary>
		public const string GruppeFieldID						= "Gruppe";
		/// <summary>
		/// FieldID-Konstante für das IVBelegeItem-Feld Kontrolleur
		/// </summary>
		public const string KontrolleurFieldID					= "Kontrolleur";
		/// <summary>
		/// FieldID-Konstante für das IVBelegeItem-Feld Buchhalter
		/// </summary>
		public const string BuchhalterFieldID					= "Buchhalter";
		/// <summary>
		/// FieldID-Konstante für das IVBelegeItem-Feld Erfassungsdatum
		/// </summary>
		public const string ErfassungsdatumFieldID				= "Erfassungsdatum";
		/// <summary>
		/// FieldID-Konstante für das IVBelegeItem-Feld Buchungsdatum
		/// </summary>
		public const string BuchungsdatumFieldID				= "Buchungsdatum";
		/// <summary>
		/// FieldID-Konstante für das IVBelegeItem-Feld SortItem
		/// </summary>
		public const string SortItemFieldID						= "SortItem";
		/// <summary>
		/// FieldID-Konstante für das IVBelegeItem-Feld Inventurmethode
		/// </summary>
		public const string InventurmethodeFieldID				= "Inventurmethode";
		/// <summary>
		/// FieldID-Konstante für das IVBelegeItem-Feld PermanenteIVUebernahme
		/// </summary>
		public const string PermanenteIVUebernahmeFieldID		= "PermanenteIVUebernahme";
		/// <summary>
		/// FieldID-Konstante für das IVBelegeItem-Feld Erfassungsart
		/// </summary>
		public const string ErfassungsartFieldID				= "Erfassungsart";
		/// <summary>
		/// FieldID-Konstante für das IVBelegeItem-Feld Timestamp
		/// </summary>
		public const string TimestampFieldID					= "Timestamp";
		#endregion

		#region Public construtors

		/// <summary>
		/// Initializes a new instance of the <see cref="IVBelegeItem"/> class.
		/// </summary>
		public IVBelegeItem() 
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="IVBelegeItem"/> class.
		/// </summary>
		/// <param name="jahr">Wert für das Jahr neue Entity.</param>
		/// <param name="mandant">Wert für das Mandant neue Entity.</param>
		/// <param name="zaehllisteID">Wert für das ZaehllisteID neue Entity.</param>
		public IVBelegeItem(System.Int16 jahr, System.Int16 mandant, System.Int32 zaehllisteID) 
		{
			// Jahr, Mandant and ZaehllisteID form the key used by Fetch and Delete.
			this.Jahr = jahr;
			this.Mandant = mandant;
			this.ZaehllisteID = zaehllisteID;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="IVBelegeItem"/> class.
		/// </summary>
		/// <param name="source">Die zu clonende Entity.</param>
		public IVBelegeItem(IVBelegeItem source) 
		{
			// Clone copies every field, including the key and Timestamp, from the source.
			this.Clone(source);
			// Unlike the other copy constructors, the ZaehllisteID is reset to 0 so the copy does
			// not share the source's key; a new ID must be assigned before the copy is saved as a
			// separate count list.
			this.ZaehllisteID = 0;
		}
		#endregion

		#region Public properties

		/// <summary>
		/// Eigenschaft für Feld der IVBelege-Tabelle für Zaehlliste
		/// </summary>
		public string Zaehlliste 
		{
			get { return this.GetNullableString(ZaehllisteFieldID); }
			set { this[ZaehllisteFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelege-Tabelle für Zaehlliste
		/// </summary>
		[System.ComponentModel.Browsable(false), HiddenForDataBinding]
		public string ZaehllisteValue 
		{
			get { return this.GetString(ZaehllisteFieldID); }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelege-Tabelle für Jahr
		/// </summary>
		public System.Int16 Jahr 
		{
			get { return this.GetInt16(JahrFieldID); }
			set { this[JahrFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelege-Tabelle für Mandant
		/// </summary>
		public System.Int16 Mandant 
		{
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelege-Tabelle für IstManuell
		/// </summary>
		public System.Boolean IstManuell 
		{
			get { return System.Convert.ToBoolean(this.GetInt16(IstManuellFieldID)); }
			set
			{
				if (value)
				{
					// True is stored as -1 and false as 0 in the Int16 column; on reading, any
					// non-zero value counts as true.
					this[IstManuellFieldID] = (System.Int16)(-1);
				}
				else
				{
					this[IstManuellFieldID] = (System.Int16)(0);
				}
			}
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelege-Tabelle für Zaehldatum
		/// </summary>
		public System.Nullable<System.DateTime> Zaehldatum 
		{
			get { return this.GetNullableDateTime(ZaehldatumFieldID); }
			set { this[ZaehldatumFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelege-Tabelle für Zaehldatum
		/// </summary>
		[System.ComponentModel.Browsable(false), HiddenForDataBinding]
		public System.DateTime ZaehldatumValue 
		{
			get { return this.GetDateTime(ZaehldatumFieldID); }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelege-Tabelle für IstZaehllisteGedruckt
		/// </summary>
		public System.Boolean IstZaehllisteGedruckt 
		{
			get { return System.Convert.ToBoolean(this.GetInt16(IstZaehllisteGedrucktFieldID)); }
			set
			{
				if (value)
				{
					// Same -1/0 encoding as IstManuell; the printed state is kept as an Int16 flag
					// in the table.
					this[IstZaehllisteGedrucktFieldID] = (System.Int16)(-1);
				}
				else
				{
					this[IstZaehllisteGedrucktFieldID] = (System.Int16)(0);
				}
			}
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelege-Tabelle für IstVerbucht
		/// </summary>
		public System.Boolean IstVerbucht 
		{
			get { return System.Convert.ToBoolean(this.GetInt16(IstVerbuchtFieldID)); }
			set
			{
				if (value)
				{
					// Posting state uses the same -1/0 flag encoding; readers that compare the raw
					// value with 1 would miss rows written here.
					this[IstVerbuchtFieldID] = (System.Int16)(-1);
				}
				else
				{
					this[IstVerbuchtFieldID] = (System.Int16)(0);
				}
			}
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelege-Tabelle für ZaehllisteID
		/// </summary>
		public System.Int32 ZaehllisteID 
		{
			get { return this.GetInt32(ZaehllisteIDFieldID); }
			set { this[ZaehllisteIDFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelege-Tabelle für Eroeffnungsdatum
		/// </summary>
		public System.Nullable<System.DateTime> Eroeffnungsdatum 
		{
			get { return this.GetNullableDateTime(EroeffnungsdatumFieldID); }
			set { this[EroeffnungsdatumFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelege-Tabelle für Eroeffnungsdatum
		/// </summary>
		[System.ComponentModel.Browsable(false), HiddenForDataBinding]
		public System.DateTime EroeffnungsdatumValue 
		{
			get { return this.GetDateTime(EroeffnungsdatumFieldID); }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelege-Tabelle für Gruppe
		/// </summary>
		public string Gruppe 
		{
			get { return this.GetNullableString(GruppeFieldID); }
			set { this[GruppeFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelege-Tabelle für Gruppe
		/// </summary>
		[System.ComponentModel.Browsable(false), HiddenForDataBinding]
		public string GruppeValue 
		{
			get { return this.GetString(GruppeFieldID); }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelege-Tabelle für Kontrolleur
		/// </summary>
		public string Kontrolleur 
		{
			get { return this.GetNullableString(KontrolleurFieldID); }
			set { this[KontrolleurFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelege-Tabelle für Kontrolleur
		/// </summary>
		[System.ComponentModel.Browsable(false), HiddenForDataBinding]
		public string KontrolleurValue 
		{
			get { return this.GetString(KontrolleurFieldID); }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelege-Tabelle für Buchhalter
		/// </summary>
		public string Buchhalter 
		{
			get { return this.GetNullableString(BuchhalterFieldID); }
			set { this[BuchhalterFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelege-Tabelle für Buchhalter
		/// </summary>
		[System.ComponentModel.Browsable(false), HiddenForDataBinding]
		public string BuchhalterValue 
		{
			get { return this.GetString(BuchhalterFieldID); }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelege-Tabelle für Erfassungsdatum
		/// </summary>
		public System.Nullable<System.DateTime> Erfassungsdatum 
		{
			get { return this.GetNullableDateTime(ErfassungsdatumFieldID); }
			set { this[ErfassungsdatumFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelege-Tabelle für Erfassungsdatum
		/// </summary>
		[System.ComponentModel.Browsable(false), HiddenForDataBinding]
		public System.DateTime ErfassungsdatumValue 
		{
			get { return this.GetDateTime(ErfassungsdatumFieldID); }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelege-Tabelle für Buchungsdatum
		/// </summary>
		public System.Nullable<System.DateTime> Buchungsdatum 
		{
			get { return this.GetNullableDateTime(BuchungsdatumFieldID); }
			set { this[BuchungsdatumFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelege-Tabelle für Buchungsdatum
		/// </summary>
		[System.ComponentModel.Browsable(false), HiddenForDataBinding]
		public System.DateTime BuchungsdatumValue 
		{
			get { return this.GetDateTime(BuchungsdatumFieldID); }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelege-Tabelle für SortItem
		/// </summary>
		public string SortItem 
		{
			get { return this.GetNullableString(SortItemFieldID); }
			set { this[SortItemFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelege-Tabelle für SortItem
		/// </summary>
		[System.ComponentModel.Browsable(false), HiddenForDataBinding]
		public string SortItemValue 
		{
			get { return this.GetString(SortItemFieldID); }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelege-Tabelle für Inventurmethode
		/// </summary>
		public System.Nullable<System.Int16> Inventurmethode 
		{
			// Nullable here, unlike IVBelegeHistorieItem, where the same field is a plain Int16;
			// InventurmethodeValue reads the same field through GetInt16.
			get { return this.GetNullableInt16(InventurmethodeFieldID); }
			set { this[InventurmethodeFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelege-Tabelle für Inventurmethode
		/// </summary>
		[System.ComponentModel.Browsable(false), HiddenForDataBinding]
		public System.Int16 InventurmethodeValue 
		{
			get { return this.GetInt16(InventurmethodeFieldID); }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelege-Tabelle für PermanenteIVUebernahme
		/// </summary>
		public System.Nullable<System.DateTime> PermanenteIVUebernahme 
		{
			get { return this.GetNullableDateTime(PermanenteIVUebernahmeFieldID); }
			set { this[PermanenteIVUebernahmeFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelege-Tabelle für PermanenteIVUebernahme
		/// </summary>
		[System.ComponentModel.Browsable(false), HiddenForDataBinding]
		public System.DateTime PermanenteIVUebernahmeValue 
		{
			get { return this.GetDateTime(PermanenteIVUebernahmeFieldID); }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelege-Tabelle für Erfassungsart
		/// </summary>
		public System.Nullable<System.Int16> Erfassungsart 
		{
			// Nullable here, while the archive type holds Erfassungsart as a plain Int16, so a
			// null value needs handling when it is carried over.
			get { return this.GetNullableInt16(ErfassungsartFieldID); }
			set { this[ErfassungsartFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelege-Tabelle für Erfassungsart
		/// </summary>
		[System.ComponentModel.Browsable(false), HiddenForDataBinding]
		public System.Int16 ErfassungsartValue 
		{
			get { return this.GetInt16(ErfassungsartFieldID); }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelege-Tabelle für Timestamp
		/// </summary>
		[System.ComponentModel.Browsable(false), HiddenForDataBinding]
		public byte[] Timestamp 
		{
			// Row version kept by the adapter and copied by the copy constructor along with the
			// other fields.
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>
		/// Gets type of entity.
		/// </summary>
		/// <value>The type of entity.</value>
		public override System.Type EntityType 
		{
			get { return typeof(IVBelegeItem); }
		}
		#endregion

		#region Public static methods

		/// <summary>
		/// Erstellt eine neue Instanz von IVBelegeItem.
		/// </summary>
		public static IVBelegeItem Create(IEntityAdapter adapter, System.Int16 jahr, System.Int16 mandant, System.Int32 zaehllisteID) 
		{
			// Only attaches the adapter; the record is not stored until it is saved through that
			// adapter.
			return new IVBelegeItem(jahr, mandant, zaehllisteID)
			{
				Adapter = adapter
			};
		}

		/// <summary>
		/// Erstellt eine neue Instanz der Klasse <see cref="IVBelegeItem"/> und befüllt diese anhand der angegebenen Schlüsselwerte.</summary>
		/// <returns>
		/// Returns the instance of item
		/// </returns>
		public static IVBelegeItem Fetch(IEntityAdapter adapter, System.Int16 jahr, System.Int16 mandant, System.Int32 zaehllisteID) 
		{			
			return Fetch(adapter, jahr, mandant, zaehllisteID, false);
		}
		
		/// <summary>
		/// Erstellt eine neue Instanz der Klasse <see cref="IVBelegeItem"/> und befüllt diese anhand der angegebenen Schlüsselwerte.</summary>
		/// <param name="adapter">Die Datenbankverbindung</param>
		/// <param name="jahr">First Part of Primary-Key</param>
		/// <param name="mandant">Second Part of Primary-Key</param>
		/// <param name="zaehllisteID">Third Part of Primary-Key</param>
		/// <param name="uncommittedSnapshot">include uncommitted data</param>
		/// <returns>return the instance of IVBelegeItem</returns>
		public static IVBelegeItem Fetch(IEntityAdapter adapter, System.Int16 jahr, System.Int16 mandant, System.Int32 zaehllisteID, bool uncommittedSnapshot) 
		{
			var queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			queryParameters.AddClauseParameter(JahrFieldID, jahr);
			queryParameters.AddClauseParameter(MandantFieldID, mandant);
			queryParameters.AddClauseParameter(ZaehllisteIDFieldID, zaehllisteID);
			// All three key parts are given, so the fetch matches at most one count list.
			return Fetch(adapter, queryParameters);
		}

		/// <summary>
		/// Erstellt eine neue Instanz der Klasse <see cref="IVBelegeItem"/> und befüllt diese anhand der angegebenen Schlüsselwerte.</summary>
		/// <param name="adapter">Die Datenbankverbindung</param>
		/// <param name="parameters">QueryParameter</param>
		/// <returns>return the instance of IVBelegeItem</returns>
		public static IVBelegeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
		{
			return adapter.Fetch <IVBelegeItem>(parameters);
		}
		
		/// <summary>
		/// Löscht eine Instanz von IVBelegeItem anhand der übergebenen Parameter aus der Datenbank.
		/// </summary>
		/// <param name="adapter">Verbindung zur Datenbank.</param>
		/// <param name="jahr">Jahr des Beleges.</param>
		/// <param name="mandant">Mandant des Beleges</param>
		/// <param name="zaehllisteID">ID des Beleges</param>
		public static bool Delete(IEntityAdapter adapter, System.Int16 jahr, System.Int16 mandant, System.Int32 zaehllisteID) 
		{
			// A key-only item is enough for TryDelete; the other fields stay empty.
			IVBelegeItem item = new IVBelegeItem(jahr, mandant, zaehllisteID);
			// A failed delete returns false instead of throwing.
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
}
