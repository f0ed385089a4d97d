using System;
using System.ComponentModel;
using System.Web;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>The item entity class representing the <see cref="TempPreisRabattAenderungsListeItem"/> entity.</summary>
	[Serializable]
	public class TempPreisRabattAenderungsListeItem : EntityItem
	{
		#region Field name constants
		/// <summary>The data property name for ID</summary>
		public const string IDFieldID = "ID";
		/// <summary>The data property name for ConnID</summary>
		public const string ConnIDFieldID = "ConnID";
		/// <summary>The data property name for Artikelnummer</summary>
		public const string ArtikelnummerFieldID = "Artikelnummer";
		/// <summary>The data property name for AuspraegungID</summary>
		public const string AuspraegungIDFieldID = "AuspraegungID";
		/// <summary>The data property name for Mandant</summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>The data property name for Bestellnummer</summary>
		public const string BestellnummerFieldID = "Bestellnummer";
		/// <summary>The data property name for Kto</summary>
		public const string KtoFieldID = "Kto";
		/// <summary>The data property name for Matchcode</summary>
		public const string MatchcodeFieldID = "Matchcode";
		/// <summary>The data property name for Variantentext</summary>
		public const string VariantentextFieldID = "Variantentext";
		/// <summary>The data property name for Referenznummer</summary>
		public const string ReferenznummerFieldID = "Referenznummer";
		/// <summary>The data property name for Bezeichnung1</summary>
		public const string Bezeichnung1FieldID = "Bezeichnung1";
		/// <summary>The data property name for Bezeichnung2</summary>
		public const string Bezeichnung2FieldID = "Bezeichnung2";
		/// <summary>The data property name for Menge</summary>
		public const string MengeFieldID = "Menge";
		/// <summary>The data property name for AlterPreisRabatt</summary>
		public const string AlterPreisRabattFieldID = "AlterPreisRabatt";
		/// <summary>The data property name for NeuerPreisRabatt</summary>
		public const string NeuerPreisRabattFieldID = "NeuerPreisRabatt";
		/// <summary>The data property name for Sortierung1</summary>
		public const string Sortierung1FieldID = "Sortierung1";
		/// <summary>The data property name for Sortierung2</summary>
		public const string Sortierung2FieldID = "Sortierung2";
		/// <summary>The data property name for DezimalstellenME</summary>
		public const string DezimalstellenMEFieldID = "DezimalstellenME";
		/// <summary>The data property name for DezimalstellenPreis</summary>
		public const string DezimalstellenPreisFieldID = "DezimalstellenPreis";
		/// <summary>The data property name for Fehler</summary>
		public const string FehlerFieldID = "Fehler";
		/// <summary>The data property name for Timestamp</summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Construction
		/// <summary>
		/// Initializes a new unbound instance.
		/// </summary>
		public TempPreisRabattAenderungsListeItem()
		{
		}
		
		/// <summary>
		/// Initializes a new unbound instance with initial values.
		/// </summary>
		/// <param name="connID">The data value for TempPreisRabattAenderungsListeItem.ConnID</param>
		public TempPreisRabattAenderungsListeItem(
			int connID)
		{
			// Only ConnID is set here; ID, the other key part, stays unset until assigned or
			// loaded.
			ConnID = connID;
		}
		/// <summary>
		/// Initializes a new unbound instance by copying another.
		/// </summary>
		/// <param name="source">The source entity to copy the data from.</param>
		public TempPreisRabattAenderungsListeItem(TempPreisRabattAenderungsListeItem source)
		{
			// The copy takes every field from the source, including ID, so it identifies the same
			// row.
			Clone(source);
		}
		#endregion

		#region Public properties
        /// <summary>Gets or sets the value of field <b>ID</b>.<br /><i>Informational, primary key</i></summary>
		public int ID
		{
			// ID is part of the key but is not taken by the constructor or Create; it must be set
			// separately.
			get { return GetInt32(IDFieldID); }
			set { this[IDFieldID] = value; }
		}
		

        /// <summary>Gets or sets the value of field <b>ConnID</b>.<br /><i>Informational, primary key</i></summary>
		public int ConnID
		{
			get { return GetInt32(ConnIDFieldID); }
			set { this[ConnIDFieldID] = value; }
		}
		

        /// <summary>Gets or sets the value of field <b>Artikelnummer</b>.</summary>
		public string Artikelnummer
		{
			get { return GetString(ArtikelnummerFieldID); }
			set { this[ArtikelnummerFieldID] = value; }
		}
		

        /// <summary>Gets or sets the value of field <b>AuspraegungID</b>.</summary>
		public int AuspraegungID
		{
			get { return GetInt32(AuspraegungIDFieldID); }
			set { this[AuspraegungIDFieldID] = value; }
		}
		

        /// <summary>Gets or sets the value of field <b>Mandant</b>.</summary>
		public short Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}
		

        /// <summary>Gets or sets the value of field <b>Bestellnummer</b>.</summary>
		public string Bestellnummer
		{
			// Returns null when the field is empty; BestellnummerValue gives the non-null form.
			get { return GetNullableString(BestellnummerFieldID);; }
			set { this[BestellnummerFieldID] = value; }
		}
		

		/// <summary>
		/// Gets the non-nullable System.String value or the data type's default
		/// value if the nullable source value is true null.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string BestellnummerValue
		{
			// Returns the string type's default from GetString when the field is null.
			get { return GetString(BestellnummerFieldID); }
		}
		

        /// <summary>Gets or sets the value of field <b>Kto</b>.</summary>
		public string Kto
		{
			get { return GetNullableString(KtoFieldID);; }
			set { this[KtoFieldID] = value; }
		}
		

		/// <summary>
		/// Gets the non-nullable System.String value or the data type's default
		/// value if the nullable source value is true null.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string KtoValue
		{
			get { return GetString(KtoFieldID); }
		}
		

        /// <summary>Gets or sets the value of field <b>Matchcode</b>.</summary>
		public string Matchcode
		{
			get { return GetNullableString(MatchcodeFieldID);; }
			set { this[MatchcodeFieldID] = value; }
		}
		

		/// <summary>
		/// Gets the non-nullable System.String value or the data type's default
		/// value if the nullable source value is true null.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string MatchcodeValue
		{
			get { return GetString(MatchcodeFieldID); }
		}
		

        /// <summary>Gets or sets the value of field <b>Variantentext</b>.</summary>
		public string Variantentext
		{
			get { return GetNullableString(VariantentextFieldID);; }
			set { this[VariantentextFieldID] = value; }
		}
		

		/// <summary>
		/// Gets the non-nullable System.String value or the data type's default
		/// value if the nullable source value is true null.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string VariantentextValue
		{
			get { return GetString(VariantentextFieldID); }
		}
		

        /// <summary>Gets or sets the value of field <b>Referenznummer</b>.</summary>
		public string Referenznummer
		{
			get { return GetNullableString(ReferenznummerFieldID);; }
			set { this[ReferenznummerFieldID] = value; }
		}
		

		/// <summary>
		/// Gets the non-nullable System.String value or the data type's default
		/// value if the nullable source value is true null.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ReferenznummerValue
		{
			get { return GetString(ReferenznummerFieldID); }
		}
		

        /// <summary>Gets or sets the value of field <b>Bezeichnung1</b>.</summary>
		public string Bezeichnung1
		{
			get { return GetNullableString(Bezeichnung1FieldID);; }
			set { this[Bezeichnung1FieldID] = value; }
		}
		

		/// <summary>
		/// Gets the non-nullable System.String value or the data type's default
		/// value if the nullable source value is true null.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string Bezeichnung1Value
		{
			get { return GetString(Bezeichnung1FieldID); }
		}
		

        /// <summary>Gets or sets the value of field <b>Bezeichnung2</b>.</summary>
		public string Bezeichnung2
		{
			get { return GetNullableString(Bezeichnung2FieldID);; }
			set { this[Bezeichnung2FieldID] = value; }
		}
		

		/// <summary>
		/// Gets the non-nullable System.String value or the data type's default
		/// value if the nullable source value is true null.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string Bezeichnung2Value
		{
			get { return GetString(Bezeichnung2FieldID); }
		}
		

        /// <summary>Gets or sets the value of field <b>Menge</b>.</summary>
		public decimal? Menge
		{
			// Returns null when no quantity is stored; MengeValue reads 0 instead.
			get { return GetNullableDecimal(MengeFieldID); }
			set { this[MengeFieldID] = value; }
		}
		

		/// <summary>
		/// Gets the non-nullable System.Decimal value or the data type's default
		/// value if the nullable source value is true null.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal MengeValue
		{
			// A missing quantity reads as 0m here, the same as a stored zero.
			get { return GetDecimal(MengeFieldID); }
		}
		

        /// <summary>Gets or sets the value of field <b>AlterPreisRabatt</b>.</summary>
		public decimal? AlterPreisRabatt
		{
			get { return GetNullableDecimal(AlterPreisRabattFieldID); }
			set { this[AlterPreisRabattFieldID] = value; }
		}
		

		/// <summary>
		/// Gets the non-nullable System.Decimal value or the data type's default
		/// value if the nullable source value is true null.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal AlterPreisRabattValue
		{
			// A missing old value reads as 0m; check AlterPreisRabatt first to tell it apart from
			// a real zero.
			get { return GetDecimal(AlterPreisRabattFieldID); }
		}
		

        /// <summary>Gets or sets the value of field <b>NeuerPreisRabatt</b>.</summary>
		public decimal? NeuerPreisRabatt
		{
			get { return GetNullableDecimal(NeuerPreisRabattFieldID); }
			set { this[NeuerPreisRabattFieldID] = value; }
		}
		

		/// <summary>
		/// Gets the non-nullable System.Decimal value or the data type's default
		/// value if the nullable source value is true null.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal NeuerPreisRabattValue
		{
			// A missing new value reads as 0m; check NeuerPreisRabatt to tell it apart from a real
			// zero.
			get { return GetDecimal(NeuerPreisRabattFieldID); }
		}
		

        /// <summary>Gets or sets the value of field <b>Sortierung1</b>.</summary>
		public int? Sortierung1
		{
			get { return GetNullableInt32(Sortierung1FieldID); }
			set { this[Sortierung1FieldID] = value; }
		}
		

		/// <summary>
		/// Gets the non-nullable System.Int32 value or the data type's default
		/// value if the nullable source value is true null.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int Sortierung1Value
		{
			get { return GetInt32(Sortierung1FieldID); }
		}
		

        /// <summary>Gets or sets the value of field <b>Sortierung2</b>.</summary>
		public int? Sortierung2
		{
			get { return GetNullableInt32(Sortierung2FieldID); }
			set { this[Sortierung2FieldID] = value; }
		}
		

		/// <summary>
		/// Gets the non-nullable System.Int32 value or the data type's default
		/// value if the nullable source value is true null.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int Sortierung2Value
		{
			get { return GetInt32(Sortierung2FieldID); }
		}
		

        /// <summary>Gets or sets the value of field <b>DezimalstellenME</b>.</summary>
		public short? DezimalstellenME
		{
			get { return GetNullableInt16(DezimalstellenMEFieldID); }
			set { this[DezimalstellenMEFieldID] = value; }
		}
		

		/// <summary>
		/// Gets the non-nullable System.Int16 value or the data type's default
		/// value if the nullable source value is true null.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short DezimalstellenMEValue
		{
			// Null reads as 0 here.
			get { return GetInt16(DezimalstellenMEFieldID); }
		}
		

        /// <summary>Gets or sets the value of field <b>DezimalstellenPreis</b>.</summary>
		public short? DezimalstellenPreis
		{
			get { return GetNullableInt16(DezimalstellenPreisFieldID); }
			set { this[DezimalstellenPreisFieldID] = value; }
		}
		

		/// <summary>
		/// Gets the non-nullable System.Int16 value or the data type's default
		/// value if the nullable source value is true null.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short DezimalstellenPreisValue
		{
			get { return GetInt16(DezimalstellenPreisFieldID); }
		}
		

        /// <summary>Gets or sets the value of field <b>Fehler</b>.</summary>
		public bool Fehler
		{
			// The flag is stored as a short; any nonzero value reads as true.
			get { return Convert.ToBoolean(GetInt16(FehlerFieldID)); }
			set
			{
				// Stores true as -1 and false as 0, matching the other flags in these entities.
				if (value)
					this[FehlerFieldID] = (short)(-1);
				else
					this[FehlerFieldID] = (short)0;
			}
		}
		

        /// <summary>Gets or sets the value of field <b>Timestamp</b>.</summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		
		/// <summary>Gets the entity type.</summary>
		public override Type EntityType
		{
			get { return typeof(TempPreisRabattAenderungsListeItem); }
		}
		#endregion

		#region Static methods
		/// <summary>Instantiates an unbound instance with an entity adapter.</summary>
		/// <param name="adapter">The entity adapter to enlist this instance in.</param>
		/// <param name="connID">The data value for TempPreisRabattAenderungsListeItem.ConnID</param>
		/// <returns>A new instance of the <see cref="TempPreisRabattAenderungsListeItem"/> class.</returns>
		public static TempPreisRabattAenderungsListeItem Create(
			IEntityAdapter adapter,
 			int connID)
		{
			// Only ConnID is set; ID stays unset until it is assigned or loaded.
			return new TempPreisRabattAenderungsListeItem(
				connID) { Adapter = adapter };
		}

		public static TempPreisRabattAenderungsListeItem Fetch(IEntityAdapter adapter, int iD, int connID)
		{
			return Fetch(adapter, iD, connID, false);
		}

		public static TempPreisRabattAenderungsListeItem Fetch(IEntityAdapter adapter, int iD, int connID, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// ID and ConnID are both used as clauses, even though the constructor takes only
			// ConnID.
			queryParameters.AddClauseParameter(IDFieldID, iD);
			queryParameters.AddClauseParameter(ConnIDFieldID, connID);
			return Fetch(adapter, queryParameters);
		}
		

		/// <summary>
		/// Instantiates a bound instance with an entity adapter.
		/// </summary>
		/// <param name="adapter">The entity adapter to retrieve the data from.</param>
		/// <param name="parameters">The parameters of the fetch query.</param>
		/// <returns>A new instance of the <see cref="TempPreisRabattAenderungsListeItem"/> class.</returns>
		public static TempPreisRabattAenderungsListeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPreisRabattAenderungsListeItem>(parameters);
		}
		/// <summary>
		/// Deletes an unbound data item with the specified primary key from the database.
		/// </summary>
		/// <returns><b>true</b> if the delete operation succeeded, otherwiese <b>false</b>.</returns>
		public static bool Delete(IEntityAdapter adapter, int iD, int connID)
		{
			// The constructor does not take ID, so it is assigned on the next line.
			TempPreisRabattAenderungsListeItem entityItem =
				new TempPreisRabattAenderungsListeItem(
					connID);
			// Without this, the delete would have only ConnID and not the full key.
			entityItem.ID = iD;
			// A failed delete returns false and does not throw.
			return adapter.TryDelete(entityItem).IsSucceeded;
		}
		#endregion

		#region Protected methods
		/// <summary>
		/// Left empty: this item has no child entities.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}
}
