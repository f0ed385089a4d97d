using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Spreadsheet import and export filter settings, keyed by Bezeichnung, Mandant, Aktion and
	/// Mode.
	/// </summary>
	[Serializable()]
	public class ExcelExportImportDefinitionItem: EntityItem
	{
		#region Public Fields
		
		/// <summary>
		/// These IDs double as clause and predicate names in the fetch and search methods.
		/// </summary>
		public const string BezeichnungFieldID = "Bezeichnung";
		public const string MandantFieldID = "Mandant";
		public const string AktionFieldID = "Aktion";
		public const string ModeFieldID = "Mode";
		public const string ArbeitsblattFieldID = "Arbeitsblatt";
		public const string KtoVonFieldID = "KtoVon";
		public const string KtoBisFieldID = "KtoBis";
		public const string KtoMatchcodeVonFieldID = "KtoMatchcodeVon";
		public const string KtoMatchcodeBisFieldID = "KtoMatchcodeBis";
		public const string BestellnummerVonFieldID = "BestellnummerVon";
		public const string BestellnummerBisFieldID = "BestellnummerBis";
		public const string ArtikelnummerVonFieldID = "ArtikelnummerVon";
		public const string ArtikelnummerBisFieldID = "ArtikelnummerBis";
		public const string ArtikelBezeichnungVonFieldID = "ArtikelBezeichnungVon";
		public const string ArtikelBezeichnungBisFieldID = "ArtikelBezeichnungBis";
		public const string MengeVonFieldID = "MengeVon";
		public const string MengeBisFieldID = "MengeBis";
		public const string NeuerPreisVonFieldID = "NeuerPreisVon";
		public const string NeuerPreisBisFieldID = "NeuerPreisBis";
		public const string VariantenBezeichnungVonFieldID = "VariantenBezeichnungVon";
		public const string VariantenBezeichnungBisFieldID = "VariantenBezeichnungBis";
		public const string Merkmal1VonFieldID = "Merkmal1Von";
		public const string Merkmal1BisFieldID = "Merkmal1Bis";
		public const string Merkmal2VonFieldID = "Merkmal2Von";
		public const string Merkmal2BisFieldID = "Merkmal2Bis";
		public const string TimestampFieldID = "Timestamp";
		#endregion
		#region Constructors	
		public ExcelExportImportDefinitionItem()
			: base()
		{
		}
		/// <summary>
		/// Sets only the four key fields; Arbeitsblatt and all range bounds start unset.
		/// </summary>
		public ExcelExportImportDefinitionItem(string bezeichnung, short mandant, short aktion, short mode)
		{
			this.Bezeichnung = bezeichnung;
			this.Mandant = mandant;
			this.Aktion = aktion;
			this.Mode = mode;
		}
		
		/// <summary>
		/// Copies field values from source through Clone.
		/// </summary>
		public ExcelExportImportDefinitionItem(ExcelExportImportDefinitionItem source)
		{
			this.Clone(source);
		}
		#endregion
		#region Public Properties
		public string Bezeichnung
		{
			get { return GetString(BezeichnungFieldID); }
			set { this[BezeichnungFieldID] = value; }
		}
		public short Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}
		public short Aktion
		{
			get { return GetInt16(AktionFieldID); }
			set { this[AktionFieldID] = value; }
		}
		public short Mode
		{
			get { return GetInt16(ModeFieldID); }
			set { this[ModeFieldID] = value; }
		}
		/// <summary>
		/// Arbeitsblatt is read with GetInt16 and has no nullable form, unlike the range bounds
		/// that follow.
		/// </summary>
		public short Arbeitsblatt
		{
			get { return GetInt16(ArbeitsblattFieldID); }
			set { this[ArbeitsblattFieldID] = value; }
		}
		/// <summary>
		/// Each filter is a Von/Bis pair of nullable strings; numeric-looking bounds such as Menge
		/// and NeuerPreis are stored as text too, so any comparison or parsing is done by the
		/// caller.
		/// </summary>
		public string KtoVon
		{
			get { return GetNullableString(KtoVonFieldID); }
			set { this[KtoVonFieldID] = value; }
		}
		/// <summary>
		/// The Value twins are hidden from binding and property grids so only the nullable forms
		/// appear in bound views.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string KtoVonValue
		{
			get { return GetString(KtoVonFieldID); }
		}
		public string KtoBis
		{
			get { return GetNullableString(KtoBisFieldID); }
			set { this[KtoBisFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string KtoBisValue
		{
			get { return GetString(KtoBisFieldID); }
		}
		public string KtoMatchcodeVon
		{
			get { return GetNullableString(KtoMatchcodeVonFieldID); }
			set { this[KtoMatchcodeVonFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string KtoMatchcodeVonValue
		{
			get { return GetString(KtoMatchcodeVonFieldID); }
		}
		public string KtoMatchcodeBis
		{
			get { return GetNullableString(KtoMatchcodeBisFieldID); }
			set { this[KtoMatchcodeBisFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string KtoMatchcodeBisValue
		{
			get { return GetString(KtoMatchcodeBisFieldID); }
		}
		public string BestellnummerVon
		{
			get { return GetNullableString(BestellnummerVonFieldID); }
			set { this[BestellnummerVonFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string BestellnummerVonValue
		{
			get { return GetString(BestellnummerVonFieldID); }
		}
		public string BestellnummerBis
		{
			get { return GetNullableString(BestellnummerBisFieldID); }
			set { this[BestellnummerBisFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string BestellnummerBisValue
		{
			get { return GetString(BestellnummerBisFieldID); }
		}
		public string ArtikelnummerVon
		{
			get { return GetNullableString(ArtikelnummerVonFieldID); }
			set { this[ArtikelnummerVonFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string ArtikelnummerVonValue
		{
			get { return GetString(ArtikelnummerVonFieldID); }
		}
		public string ArtikelnummerBis
		{
			get { return GetNullableString(ArtikelnummerBisFieldID); }
			set { this[ArtikelnummerBisFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string ArtikelnummerBisValue
		{
			get { return GetString(ArtikelnummerBisFieldID); }
		}
		public string ArtikelBezeichnungVon
		{
			get { return GetNullableString(ArtikelBezeichnungVonFieldID); }
			set { this[ArtikelBezeichnungVonFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string ArtikelBezeichnungVonValue
		{
			get { return GetString(ArtikelBezeichnungVonFieldID); }
		}
		public string ArtikelBezeichnungBis
		{
			get { return GetNullableString(ArtikelBezeichnungBisFieldID); }
			set { this[ArtikelBezeichnungBisFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string ArtikelBezeichnungBisValue
		{
			get { return GetString(ArtikelBezeichnungBisFieldID); }
		}
		public string MengeVon
		{
			get { return GetNullableString(MengeVonFieldID); }
			set { this[MengeVonFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string MengeVonValue
		{
			get { return GetString(MengeVonFieldID); }
		}
		public string MengeBis
		{
			get { return GetNullableString(MengeBisFieldID); }
			set { this[MengeBisFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string MengeBisValue
		{
			get { return GetString(MengeBisFieldID); }
		}
		public string NeuerPreisVon
		{
			get { return GetNullableString(NeuerPreisVonFieldID); }
			set { this[NeuerPreisVonFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string NeuerPreisVonValue
		{
			get { return GetString(NeuerPreisVonFieldID); }
		}
		public string NeuerPreisBis
		{
			get { return GetNullableString(NeuerPreisBisFieldID); }
			set { this[NeuerPreisBisFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string NeuerPreisBisValue
		{
			get { return GetString(NeuerPreisBisFieldID); }
		}
		public string VariantenBezeichnungVon
		{
			get { return GetNullableString(VariantenBezeichnungVonFieldID); }
			set { this[VariantenBezeichnungVonFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string VariantenBezeichnungVonValue
		{
			get { return GetString(VariantenBezeichnungVonFieldID); }
		}
		public string VariantenBezeichnungBis
		{
			get { return GetNullableString(VariantenBezeichnungBisFieldID); }
			set { this[VariantenBezeichnungBisFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string VariantenBezeichnungBisValue
		{
			get { return GetString(VariantenBezeichnungBisFieldID); }
		}
		public string Merkmal1Von
		{
			get { return GetNullableString(Merkmal1VonFieldID); }
			set { this[Merkmal1VonFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string Merkmal1VonValue
		{
			get { return GetString(Merkmal1VonFieldID); }
		}
		public string Merkmal1Bis
		{
			get { return GetNullableString(Merkmal1BisFieldID); }
			set { this[Merkmal1BisFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string Merkmal1BisValue
		{
			get { return GetString(Merkmal1BisFieldID); }
		}
		public string Merkmal2Von
		{
			get { return GetNullableString(Merkmal2VonFieldID); }
			set { this[Merkmal2VonFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string Merkmal2VonValue
		{
			get { return GetString(Merkmal2VonFieldID); }
		}
		public string Merkmal2Bis
		{
			get { return GetNullableString(Merkmal2BisFieldID); }
			set { this[Merkmal2BisFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string Merkmal2BisValue
		{
			get { return GetString(Merkmal2BisFieldID); }
		}
		/// <summary>
		/// Row version maintained by the adapter, hidden from binding.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		#endregion
		#region EntityItem Public Overrides
		public override Type EntityType
		{
			get { return typeof(ExcelExportImportDefinitionItem); }
		}
		#endregion
		#region Factory Methods
		/// <summary>
		/// Factory method to create a new <see cref="ExcelExportImportDefinitionItem">Excel EXport / Import - Einstellungen Item</see>.
		/// </summary>
		/// <param name="adapter">The adapter to use to create the entity.</param>
		/// <param name="bezeichnung">The value of the Bezeichnung property.</param>
		/// <param name="mandant">The value of the Mandant property.</param>
		/// <param name="aktion">The value of the Aktion property.</param>
		/// <param name="mode">The value of the Mode property.</param>
		public static ExcelExportImportDefinitionItem Create(IEntityAdapter adapter, string bezeichnung, short mandant, short aktion, short mode)
		{
			// Only the created item gets the adapter; constructor-built items carry none.
			return new ExcelExportImportDefinitionItem(bezeichnung, mandant, aktion, mode) { Adapter = adapter };
		}
		/// <summary>
		/// Factory method to fetch an existing <see cref="ExcelExportImportDefinitionItem">Excel EXport / Import - Einstellungen (readonly)</see>.
		/// </summary>
		/// <param name="adapter">The adapter to use to fetch the item.</param>
		/// <param name="bezeichnung">The value of the Bezeichnung of the Item to fetch.</param>
		/// <param name="mandant">The value of the Mandant of the Item to fetch.</param>
		/// <param name="aktion">The value of the Aktion of the Item to fetch.</param>
		/// <param name="mode">The value of the Mode of the Item to fetch.</param>
		public static ExcelExportImportDefinitionItem Fetch(IEntityAdapter adapter, string bezeichnung, short mandant, short aktion, short mode)
		{
			// Defaults to committed reads only.
			return Fetch(adapter, bezeichnung, mandant, aktion, mode, false);
		}
	
		/// <summary>
		/// Factory method to fetch an existing <see cref="ExcelExportImportDefinitionItem">Excel EXport / Import - Einstellungen (readonly)</see> options to read uncommited data.
		/// </summary>
		/// <param name="adapter">The adapter to use to fetch the item.</param>
		/// <param name="bezeichnung">The value of the Bezeichnung of the Item to fetch.</param>
		/// <param name="mandant">The value of the Mandant of the Item to fetch.</param>
		/// <param name="aktion">The value of the Aktion of the Item to fetch.</param>
		/// <param name="mode">The value of the Mode of the Item to fetch.</param>
		/// <param name="uncommittedSnapshot">Indicates whether uncommitted data can be read from other transactions (true) or not (false).</param>
		public static ExcelExportImportDefinitionItem Fetch(IEntityAdapter adapter, string bezeichnung, short mandant, short aktion, short mode, bool uncommittedSnapshot)
		{
			// Bezeichnung alone is not the key; Mandant, Aktion and Mode must all match too, so
			// the same name can exist for several actions and modes.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ExcelExportImportDefinitionItem.BezeichnungFieldID, bezeichnung);
			parameters.AddClauseParameter(ExcelExportImportDefinitionItem.MandantFieldID, mandant);
			parameters.AddClauseParameter(ExcelExportImportDefinitionItem.AktionFieldID, aktion);
			parameters.AddClauseParameter(ExcelExportImportDefinitionItem.ModeFieldID, mode);
			return Fetch(adapter, parameters);
		}
		/// <summary>
		/// Factory method to fetch an existing <see cref="ExcelExportImportDefinitionItem">Excel EXport / Import - Einstellungen</see>.
		/// </summary>
		/// <param name="adapter">The adapter to use to fetch the item.</param>
		/// <param name="parameters">The parameters to use to build the fetch query.</param>
		public static ExcelExportImportDefinitionItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ExcelExportImportDefinitionItem>(parameters);
		}
		/// <summary>
		/// Factory method to delete an existing <see cref="ExcelExportImportDefinitionItem">Excel EXport / Import - Einstellungen</see>.
		/// </summary>
		/// <param name="adapter">The adapter to use to fetch the item.</param>
		/// <param name="bezeichnung">The value of the Bezeichnung of the Item to delete.</param>
		/// <param name="mandant">The value of the Mandant of the Item to delete.</param>
		/// <param name="aktion">The value of the Aktion of the Item to delete.</param>
		/// <param name="mode">The value of the Mode of the Item to delete.</param>
		public static bool Delete(IEntityAdapter adapter, string bezeichnung, short mandant, short aktion, short mode)
		{
			// A key-only item is enough for deletion; returns false when TryDelete does not
			// succeed.
			ExcelExportImportDefinitionItem item = new ExcelExportImportDefinitionItem(bezeichnung, mandant, aktion, mode);
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion Factory Methods
		/// <summary>
		/// No dependent child data for this entity.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
}
