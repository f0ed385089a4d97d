using System;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main {

	#region DispostapelItem

	/// <summary>
	/// Represents a DispostapelItem item.
	/// </summary>
	[Serializable()]
	public class DispostapelItem : EntityItem {
		#region fields

		/// <summary>
		/// Identifies the Stapelkennung field
		/// </summary>
		public const string StapelkennungFieldID = "Stapelkennung";
		/// <summary>
		/// Identifies the Stapeltyp field
		/// </summary>
		public const string StapeltypFieldID = "Stapeltyp";
		/// <summary>
		/// Identifies the Mandant field
		/// </summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// Identifies the Bestellwoche field
		/// </summary>
		public const string BestellwocheFieldID = "Bestellwoche";
		/// <summary>
		/// Identifies the Dispowoche field
		/// </summary>
		public const string DispowocheFieldID = "Dispowoche";
		/// <summary>
		/// Identifies the Bestelltermin field
		/// </summary>
		public const string BestellterminFieldID = "Bestelltermin";
		/// <summary>
		/// Identifies the Dispotermin field
		/// </summary>
		public const string DispoterminFieldID = "Dispotermin";
		/// <summary>
		/// Identifies the Karenztage field
		/// </summary>
		public const string KarenztageFieldID = "Karenztage";
		/// <summary>
		/// Identifies the Konsolidate field
		/// </summary>
		public const string KonsolidateFieldID = "Konsolidate";
		/// <summary>
		/// Identifies the Mindestbestellmenge field
		/// </summary>
		public const string MindestbestellmengeFieldID = "Mindestbestellmenge";
		/// <summary>
		/// Identifies the Gebindefaktor field
		/// </summary>
		public const string GebindefaktorFieldID = "Gebindefaktor";
		/// <summary>
		/// Identifies the WBZBestellung field
		/// </summary>
		public const string WBZBestellungFieldID = "WBZBestellung";
		/// <summary>
		/// Identifies the Terminoptimierung field
		/// </summary>
		public const string TerminoptimierungFieldID = "Terminoptimierung";
		/// <summary>
		/// Identifies the Preisoptimierung field
		/// </summary>
		public const string PreisoptimierungFieldID = "Preisoptimierung";
		/// <summary>
		/// Identifies the Mengenabweichung field
		/// </summary>
		public const string MengenabweichungFieldID = "Mengenabweichung";
		/// <summary>
		/// Identifies the Verursacher field
		/// </summary>
		public const string VerursacherFieldID = "Verursacher";
		/// <summary>
		/// Identifies the ZukunftBestellungen field
		/// </summary>
		public const string ZukunftBestellungenFieldID = "ZukunftBestellungen";
		/// <summary>
		/// Identifies the Timestamp field
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion fields

		#region constructors

		/// <summary>
		/// Initializes a new instance of the DispostapelItem class.
		/// </summary>
		public DispostapelItem() {
		}

		/// <summary>
		/// Initializes a new instance of the DispostapelItem class.
		/// </summary>
		public DispostapelItem(string stapelkennung, short stapeltyp, short mandant) {
			// The key is these three fields: Stapelkennung, Stapeltyp and Mandant. Every other
			// field stays unset until it is assigned.
			this.Stapelkennung = stapelkennung;
			this.Stapeltyp = stapeltyp;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance for the DispostapelItem class populating all property values from another instance of the same type.
		/// </summary>
		/// <param name="source">An instance of DispostapelItem to clone</param>
		public DispostapelItem(DispostapelItem source) {
			// Copies every property value from source through the base Clone. The Timestamp field
			// is included because it is an ordinary field.
			this.Clone(source);
		}

		#endregion constructors

		#region properties

		/// <summary>
		/// Gets or sets the value of the Stapelkennung field.
		/// </summary>
		public string Stapelkennung {
			get {
				return this.GetString(StapelkennungFieldID);
			}
			set {
				this[StapelkennungFieldID] = value;
			}
		}
		/// <summary>
		/// Gets or sets the value of the Stapeltyp field.
		/// </summary>
		public short Stapeltyp {
			get {
				return this.GetInt16(StapeltypFieldID);
			}
			set {
				this[StapeltypFieldID] = value;
			}
		}
		/// <summary>
		/// Gets or sets the value of the Mandant field.
		/// </summary>
		public short Mandant {
			get {
				return this.GetInt16(MandantFieldID);
			}
			set {
				this[MandantFieldID] = value;
			}
		}
		/// <summary>
		/// Gets or sets the value of the Bestellwoche field.
		/// </summary>
		public int? Bestellwoche {
			get {
				return this.GetNullableInt32(BestellwocheFieldID);
			}
			set {
				this[BestellwocheFieldID] = value;
			}
		}
		/// <summary>
		/// Gets the Bestellwoche property if not null or a default value otherwise.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int BestellwocheValue {
			get {
				// Reads the same field as Bestellwoche, but as a plain int. Use Bestellwoche when
				// an empty value must be told apart from a stored number.
				return this.GetInt32(BestellwocheFieldID);
			}
		}
		/// <summary>
		/// Gets or sets the value of the Dispowoche field.
		/// </summary>
		public int? Dispowoche {
			get {
				return this.GetNullableInt32(DispowocheFieldID);
			}
			set {
				this[DispowocheFieldID] = value;
			}
		}
		/// <summary>
		/// Gets the Dispowoche property if not null or a default value otherwise.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int DispowocheValue {
			get {
				// Same field as Dispowoche. This getter cannot tell a missing week from a default
				// value.
				return this.GetInt32(DispowocheFieldID);
			}
		}
		/// <summary>
		/// Gets or sets the value of the Bestelltermin field.
		/// </summary>
		public DateTime? Bestelltermin {
			get {
				return this.GetNullableDateTime(BestellterminFieldID);
			}
			set {
				this[BestellterminFieldID] = value;
			}
		}
		/// <summary>
		/// Gets the Bestelltermin property if not null or a default value otherwise.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public DateTime BestellterminValue {
			get {
				// Same field as Bestelltermin. When the field is empty, this returns a default
				// date, not null.
				return this.GetDateTime(BestellterminFieldID);
			}
		}
		/// <summary>
		/// Gets or sets the value of the Dispotermin field.
		/// </summary>
		public DateTime? Dispotermin {
			get {
				return this.GetNullableDateTime(DispoterminFieldID);
			}
			set {
				this[DispoterminFieldID] = value;
			}
		}
		/// <summary>
		/// Gets the Dispotermin property if not null or a default value otherwise.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public DateTime DispoterminValue {
			get {
				// Same field as Dispotermin. Check Dispotermin.HasValue before trusting this
				// value.
				return this.GetDateTime(DispoterminFieldID);
			}
		}
		/// <summary>
		/// Gets or sets the value of the Karenztage field.
		/// </summary>
		public short? Karenztage {
			get {
				return this.GetNullableInt16(KarenztageFieldID);
			}
			set {
				this[KarenztageFieldID] = value;
			}
		}
		/// <summary>
		/// Gets the Karenztage property if not null or a default value otherwise.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short KarenztageValue {
			get {
				// Same field as Karenztage. An empty field and a stored value cannot be told apart
				// here.
				return this.GetInt16(KarenztageFieldID);
			}
		}
		/// <summary>
		/// Gets or sets the value of the Konsolidate field.
		/// </summary>
		public short? Konsolidate {
			// Konsolidate is a nullable short, not a -1/0 flag like the bool fields below. Values
			// other than 0 and -1 can be stored and read back unchanged.
			get {
				return this.GetNullableInt16(KonsolidateFieldID);
			}
			set {
				this[KonsolidateFieldID] = value;
			}
		}
		/// <summary>
		/// Gets the Konsolidate property if not null or a default value otherwise.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short KonsolidateValue {
			get {
				// Same field as Konsolidate, read without null handling.
				return this.GetInt16(KonsolidateFieldID);
			}
		}
		/// <summary>
		/// Gets or sets the value of the Mindestbestellmenge field.
		/// </summary>
		public bool Mindestbestellmenge {
			get {
				// The field is stored as a short. Convert.ToBoolean turns any nonzero value into
				// true, so rows holding 1 or -1 both read as true.
				return System.Convert.ToBoolean(this.GetInt16(MindestbestellmengeFieldID));
			}
			set {
				// True is written as -1 and false as 0. Code elsewhere that checks for exactly 1
				// will not see a true set through this property.
				if(value)
					this[MindestbestellmengeFieldID] = (short)(-1);
				else
					this[MindestbestellmengeFieldID] = (short)0;
			}
		}
		/// <summary>
		/// Gets or sets the value of the Gebindefaktor field.
		/// </summary>
		public bool Gebindefaktor {
			get {
				// Same short-backed flag as Mindestbestellmenge: any nonzero value reads as true.
				return System.Convert.ToBoolean(this.GetInt16(GebindefaktorFieldID));
			}
			set {
				// True is written as -1, not 1, matching the other flag fields of this class.
				if(value)
					this[GebindefaktorFieldID] = (short)(-1);
				else
					this[GebindefaktorFieldID] = (short)0;
			}
		}
		/// <summary>
		/// Gets or sets the value of the WBZBestellung field.
		/// </summary>
		public bool WBZBestellung {
			get {
				// Reads the short through Convert.ToBoolean, so only 0 reads as false.
				return System.Convert.ToBoolean(this.GetInt16(WBZBestellungFieldID));
			}
			set {
				// True is stored as -1 and false as 0.
				if(value)
					this[WBZBestellungFieldID] = (short)(-1);
				else
					this[WBZBestellungFieldID] = (short)0;
			}
		}
		/// <summary>
		/// Gets or sets the value of the Terminoptimierung field.
		/// </summary>
		public bool Terminoptimierung {
			get {
				// Any nonzero stored value reads as true.
				return System.Convert.ToBoolean(this.GetInt16(TerminoptimierungFieldID));
			}
			set {
				// True is stored as -1 and false as 0, the same encoding as the other flags.
				if(value)
					this[TerminoptimierungFieldID] = (short)(-1);
				else
					this[TerminoptimierungFieldID] = (short)0;
			}
		}
		/// <summary>
		/// Gets or sets the value of the Preisoptimierung field.
		/// </summary>
		public bool Preisoptimierung {
			get {
				// The getter returns true for any nonzero stored value.
				return System.Convert.ToBoolean(this.GetInt16(PreisoptimierungFieldID));
			}
			set {
				// True is stored as -1 and false as 0.
				if(value)
					this[PreisoptimierungFieldID] = (short)(-1);
				else
					this[PreisoptimierungFieldID] = (short)0;
			}
		}
		/// <summary>
		/// Gets or sets the value of the Mengenabweichung field.
		/// </summary>
		public decimal? Mengenabweichung {
			// Mengenabweichung is a nullable decimal, so an empty value and 0 stay distinct here,
			// unlike in MengenabweichungValue.
			get {
				return this.GetNullableDecimal(MengenabweichungFieldID);
			}
			set {
				this[MengenabweichungFieldID] = value;
			}
		}
		/// <summary>
		/// Gets the Mengenabweichung property if not null or a default value otherwise.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal MengenabweichungValue {
			get {
				// Same field as Mengenabweichung, read without null handling.
				return this.GetDecimal(MengenabweichungFieldID);
			}
		}
		/// <summary>
		/// Gets or sets the value of the Verursacher field.
		/// </summary>
		public bool Verursacher {
			get {
				// Any nonzero stored value reads as true.
				return System.Convert.ToBoolean(this.GetInt16(VerursacherFieldID));
			}
			set {
				// True is stored as -1 and false as 0.
				if(value)
					this[VerursacherFieldID] = (short)(-1);
				else
					this[VerursacherFieldID] = (short)0;
			}
		}
		/// <summary>
		/// Gets or sets the value of the ZukunftBestellungen field.
		/// </summary>
		public bool ZukunftBestellungen {
			get {
				// Any nonzero stored value reads as true.
				return System.Convert.ToBoolean(this.GetInt16(ZukunftBestellungenFieldID));
			}
			set {
				// True is stored as -1 and false as 0, matching every other bool property in this
				// class.
				if(value)
					this[ZukunftBestellungenFieldID] = (short)(-1);
				else
					this[ZukunftBestellungenFieldID] = (short)0;
			}
		}
		/// <summary>
		/// Gets or sets the value of the Timestamp field.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp {
			get {
				// Hidden from data binding and from property grids. Callers should not treat this
				// as editable data.
				return this.GetBytes(TimestampFieldID);
			}
			set {
				this[TimestampFieldID] = value;
			}
		}

		#endregion properties

		#region overridden properties

		/// <summary>
		/// Gets the Type of the CLR type representing EntityItem data.
		/// </summary>
		public override Type EntityType {
			get {
				return typeof(DispostapelItem);
			}
		}

		#endregion overridden properties

		#region static methods

		/// <summary>
		/// Creates a new DispostapelItem instance from the specified parameters.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter instance used to set the Adapter property of the newly created item</param>
		/// <param name="stapelkennung">The stapelkennung of the item to create</param>
		/// <param name="stapeltyp">The stapeltyp of the item to create</param>
		/// <param name="mandant">The mandant of the item to create</param>
		/// <returns>The newly created item.</returns>
		public static DispostapelItem Create(IEntityAdapter adapter, string stapelkennung, short stapeltyp, short mandant) {
			return new DispostapelItem(stapelkennung, stapeltyp, mandant) { Adapter = adapter };
		}

		#region Fetch methods

		/// <summary>
		/// Fetches an item of type DispostapelItem from the data storage.
		/// </summary>
		/// <param name="adapter">The adapter instance used to fetch the item.</param>
		/// <param name="stapelkennung">The stapelkennung of the item to fetch</param>
		/// <param name="stapeltyp">The stapeltyp of the item to fetch</param>
		/// <param name="mandant">The mandant of the item to fetch</param>
		/// <returns>The item fetched or a null reference if it could not be found.</returns>
		public static DispostapelItem Fetch(IEntityAdapter adapter, string stapelkennung, short stapeltyp, short mandant) {
			// Passes false, so uncommitted rows are never included through this overload.
			return Fetch(adapter, stapelkennung, stapeltyp, mandant, false);
		}

		/// <summary>
		/// Fetches an item of type DispostapelItem from the data storage.
		/// </summary>
		/// <param name="adapter">The adapter instance used to fetch the item.</param>
		/// <param name="stapelkennung">The stapelkennung of the item to fetch</param>
		/// <param name="stapeltyp">The stapeltyp of the item to fetch</param>
		/// <param name="mandant">The mandant of the item to fetch</param>
		/// <param name="uncommittedSnapshot">The uncommittedSnapshot indicating whether the search result will include rows not committed in the database at the time of search</param>
		/// <returns>The item fetched or a null reference if it could not be found.</returns>
		public static DispostapelItem Fetch(IEntityAdapter adapter, string stapelkennung, short stapeltyp, short mandant, bool uncommittedSnapshot) {
			// The lookup filters on all three key fields. If any one is dropped, the single-item
			// Fetch may face several matching rows.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(StapelkennungFieldID, stapelkennung);
			parameters.AddClauseParameter(StapeltypFieldID, stapeltyp);
			parameters.AddClauseParameter(MandantFieldID, mandant);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches an item of type DispostapelItem from the data storage.
		/// </summary>
		/// <param name="adapter">The adapter instance used to fetch the item.</param>
		/// <param name="parameters">The parameters used to execute the search that will return the item</param>
		/// <returns>The item fetched or a null reference if it could not be found.</returns>
		public static DispostapelItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			// Returns whatever the adapter returns, including null when no row matches.
			return adapter.Fetch<DispostapelItem>(parameters);
		}

		#endregion

		#region Delete methods

		/// <summary>
		/// Attempts to delete an item of type DispostapelItem from the data storage.
		/// </summary>
		/// <param name="adapter">The adapter instance used to delete the item.</param>
		/// <param name="stapelkennung">The stapelkennung of the item to be deleted</param>
		/// <param name="stapeltyp">The stapeltyp of the item to be deleted</param>
		/// <param name="mandant">The mandant of the item to be deleted</param>
		/// <returns>true if operation succeeded, or false otherwise.</returns>
		public static bool Delete(IEntityAdapter adapter, string stapelkennung, short stapeltyp, short mandant) {
			// The throwaway item carries only the three key values. Flags, dates and Timestamp
			// remain unset on it.
			DispostapelItem item = new DispostapelItem(stapelkennung, stapeltyp, mandant);
			// Only the success flag of the TryDelete result is returned to the caller.
			return adapter.TryDelete(item).IsSucceeded;
		}

		#endregion

		#endregion static methods

		#region overridden methods

		/// <summary>
		/// Updates the properties of the object in memory that are related to the specified child entity.
		/// </summary>
		/// <param name="childEntity">The EntityItem being updated in the data storage.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity) {
		}

		#endregion overridden methods
	}

	#endregion DispostapelItem
}
