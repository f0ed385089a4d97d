using System;
using System.ComponentModel;

using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Entity class which represents the entity 'Mitarbeiter'.<br/><br/>
	/// </summary>
	[Serializable]
	public class MitarbeiterItem : EntityItem
	{


		#region Class Member Declarations
		/// <summary>Member of the 'Nummer' entity field</summary>
		public const string NummerFieldID="Nummer";
		/// <summary>Member of the 'Mandant' entity field</summary>
		public const string MandantFieldID="Mandant";
		/// <summary>Member of the 'Matchcode' entity field</summary>
		public const string MatchcodeFieldID="Matchcode";
		/// <summary>Member of the 'Gruppe' entity field</summary>
		public const string GruppeFieldID="Gruppe";
		/// <summary>Member of the 'UserName' entity field</summary>
		public const string UserNameFieldID="UserName";
		/// <summary>Member of the 'Verrechnungssatz' entity field</summary>
		public const string VerrechnungssatzFieldID="Verrechnungssatz";
		/// <summary>Member of the 'ExterneNummer' entity field</summary>
		public const string ExterneNummerFieldID="ExterneNummer";
		/// <summary>Member of the 'ExternerMandant' entity field</summary>
		public const string ExternerMandantFieldID="ExternerMandant";
		/// <summary>Member of the 'Memo' entity field</summary>
		public const string MemoFieldID="Memo";
		/// <summary>Member of the 'Aktiv' entity field</summary>
		public const string AktivFieldID="Aktiv";
		/// <summary>Member of the 'Kartennummer' entity field</summary>
		public const string KartennummerFieldID="Kartennummer";
		/// <summary>Member of the 'Schichtplannummer' entity field</summary>
		public const string SchichtplannummerFieldID="Schichtplannummer";
		/// <summary>Member of the 'Pausenabzug' entity field</summary>
		public const string PausenabzugFieldID="Pausenabzug";
		/// <summary>Member of the 'Kostentraeger' entity field</summary>
		public const string KostentraegerFieldID="Kostentraeger";
		/// <summary>Member of the 'Kostenstelle' entity field</summary>
		public const string KostenstelleFieldID="Kostenstelle";
		/// <summary>Member of the 'Vorname' entity field</summary>
		public const string VornameFieldID="Vorname";
		/// <summary>Member of the 'Nachname' entity field</summary>
		public const string NachnameFieldID="Nachname";
		/// <summary>Member of the 'Geschlecht' entity field</summary>
		public const string GeschlechtFieldID="Geschlecht";
		/// <summary>Member of the 'ZeiterfassungAndere' entity field</summary>
		public const string ZeiterfassungAndereFieldID="ZeiterfassungAndere";
		/// <summary>Member of the 'Timestamp' entity field</summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Constructors

		/// <summary>CTor</summary>
		public MitarbeiterItem() : base()
		{
		}

		/// <summary>CTor</summary>
		/// <param name="nummer"></param>
		/// <param name="mandant"></param>
		public MitarbeiterItem(string nummer, Int16 mandant) : base()
		{
			// The key pair Nummer and Mandant is written through the field indexer, so a record
			// built here carries its primary key before any adapter is attached.
			this.Nummer = nummer;
			this.Mandant = mandant;
		}

		/// <summary>Copy CTor (used for cloning)</summary>
		/// <param name="source">source</param>
		public MitarbeiterItem(MitarbeiterItem source) : base()
		{
			// Clone copies the source's field values into this record; both key fields stay as
			// they are, so the clone still points at the same Mitarbeiter row.
			base.Clone(source);
		}

		#endregion
		#region Entity Fields

		/// <summary>Gets or sets the Nummer field.</summary>
		public string Nummer
		{
			get { return GetString(NummerFieldID); }
			set { this[NummerFieldID] = value; }
		}

		/// <summary>Gets or sets the Mandant field.</summary>
		public Int16 Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>Gets or sets the Matchcode field.</summary>
		public string Matchcode
		{
			get { return GetString(MatchcodeFieldID); }
			set { this[MatchcodeFieldID] = value; }
		}

		/// <summary>Gets or sets the Gruppe field.</summary>
		public string Gruppe
		{
			// GetNullableString returns null for a NULL column, while GruppeValue below reads the
			// same field through GetString and throws on NULL.
			get {return GetNullableString(GruppeFieldID);}
			set {this[GruppeFieldID] = value;}
		}

		/// <summary>Gets the value of the Gruppe field if its value is not NULL. If its value is NULL the property will throw an exception.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public string GruppeValue
		{
			get {return GetString(GruppeFieldID);}
		}

		/// <summary>Gets or sets the UserName field.</summary>
		public string UserName
		{
			get {return GetNullableString(UserNameFieldID);}
			set {this[UserNameFieldID] = value;}
		}

		/// <summary>Gets the value of the UserName field if its value is not NULL. If its value is NULL the property will throw an exception.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public string UserNameValue
		{
			get {return GetString(UserNameFieldID);}
		}

		/// <summary>Gets or sets the Verrechnungssatz field.</summary>
		public decimal? Verrechnungssatz
		{
			// Null means no rate is stored; use VerrechnungssatzValue only when the field is known
			// to be filled.
			get {return GetNullableDecimal(VerrechnungssatzFieldID);}
			set {this[VerrechnungssatzFieldID] = value;}
		}

		/// <summary>Gets the value of the Verrechnungssatz field if its value is not NULL. If its value is NULL the property will throw an exception.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public decimal VerrechnungssatzValue
		{
			get {return GetDecimal(VerrechnungssatzFieldID);}
		}

		/// <summary>Gets or sets the ExterneNummer field.</summary>
		public Int32? ExterneNummer
		{
			get {return GetNullableInt32(ExterneNummerFieldID);}
			set {this[ExterneNummerFieldID] = value;}
		}

		/// <summary>Gets the value of the ExterneNummer field if its value is not NULL. If its value is NULL the property will throw an exception.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public Int32 ExterneNummerValue
		{
			get {return GetInt32(ExterneNummerFieldID);}
		}

		/// <summary>Gets or sets the ExternerMandant field.</summary>
		public Int32? ExternerMandant
		{
			get {return GetNullableInt32(ExternerMandantFieldID);}
			set {this[ExternerMandantFieldID] = value;}
		}

		/// <summary>Gets the value of the ExternerMandant field if its value is not NULL. If its value is NULL the property will throw an exception.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public Int32 ExternerMandantValue
		{
			get {return GetInt32(ExternerMandantFieldID);}
		}

		/// <summary>Gets or sets the Memo field.</summary>
		public string Memo
		{
			get {return GetNullableString(MemoFieldID);}
			set {this[MemoFieldID] = value;}
		}

		/// <summary>Gets the value of the Memo field if its value is not NULL. If its value is NULL the property will throw an exception.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public string MemoValue
		{
			get {return GetString(MemoFieldID);}
		}

		/// <summary>Gets or sets the Aktiv field.</summary>
		public bool Aktiv
		{
			// The column holds a 16-bit integer, and any nonzero value reads as true, so both -1
			// and 1 come back as true.
			get { return Convert.ToBoolean(GetInt16(AktivFieldID)); }
			// True is stored as -1 and false as 0; other code reading the column directly must
			// accept -1 as the true value.
			set { if(value) this[AktivFieldID] = (Int16)(-1); else this[AktivFieldID] = (Int16)0; }
		}

		/// <summary>Gets or sets the Kartennummer field.</summary>
		public string Kartennummer
		{
			get {return GetNullableString(KartennummerFieldID);}
			set {this[KartennummerFieldID] = value;}
		}

		/// <summary>Gets the value of the Kartennummer field if its value is not NULL. If its value is NULL the property will throw an exception.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public string KartennummerValue
		{
			get {return GetString(KartennummerFieldID);}
		}

		/// <summary>Gets or sets the Schichtplannummer field.</summary>
		public string Schichtplannummer
		{
			get {return GetNullableString(SchichtplannummerFieldID);}
			set {this[SchichtplannummerFieldID] = value;}
		}

		/// <summary>Gets the value of the Schichtplannummer field if its value is not NULL. If its value is NULL the property will throw an exception.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public string SchichtplannummerValue
		{
			get {return GetString(SchichtplannummerFieldID);}
		}

		/// <summary>Gets or sets the Pausenabzug field.</summary>
		public bool Pausenabzug
		{
			// Same boolean encoding as Aktiv: stored -1 for true and 0 for false, and any nonzero
			// value reads as true.
			get { return Convert.ToBoolean(GetInt16(PausenabzugFieldID)); }
			set { if(value) this[PausenabzugFieldID] = (Int16)(-1); else this[PausenabzugFieldID] = (Int16)0; }
		}

		/// <summary>Gets or sets the Kostentraeger field.</summary>
		public string Kostentraeger
		{
			get {return GetNullableString(KostentraegerFieldID);}
			set {this[KostentraegerFieldID] = value;}
		}

		/// <summary>Gets the value of the Kostentraeger field if its value is not NULL. If its value is NULL the property will throw an exception.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public string KostentraegerValue
		{
			get {return GetString(KostentraegerFieldID);}
		}

		/// <summary>Gets or sets the Kostenstelle field.</summary>
		public string Kostenstelle
		{
			get {return GetNullableString(KostenstelleFieldID);}
			set {this[KostenstelleFieldID] = value;}
		}

		/// <summary>Gets the value of the Kostenstelle field if its value is not NULL. If its value is NULL the property will throw an exception.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public string KostenstelleValue
		{
			get {return GetString(KostenstelleFieldID);}
		}

		/// <summary>Gets or sets the Vorname field.</summary>
		public string Vorname
		{
			get {return GetNullableString(VornameFieldID);}
			set {this[VornameFieldID] = value;}
		}

		/// <summary>Gets the value of the Vorname field if its value is not NULL. If its value is NULL the property will throw an exception.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public string VornameValue
		{
			get {return GetString(VornameFieldID);}
		}

		/// <summary>Gets or sets the Nachname field.</summary>
		public string Nachname
		{
			get {return GetNullableString(NachnameFieldID);}
			set {this[NachnameFieldID] = value;}
		}

		/// <summary>Gets the value of the Nachname field if its value is not NULL. If its value is NULL the property will throw an exception.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public string NachnameValue
		{
			get {return GetString(NachnameFieldID);}
		}

		/// <summary>Gets or sets the Geschlecht field.</summary>
		public Int16? Geschlecht
		{
			get {return GetNullableInt16(GeschlechtFieldID);}
			set {this[GeschlechtFieldID] = value;}
		}

		/// <summary>Gets the value of the Geschlecht field if its value is not NULL. If its value is NULL the property will throw an exception.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public Int16 GeschlechtValue
		{
			get {return GetInt16(GeschlechtFieldID);}
		}

		/// <summary>Gets or sets the ZeiterfassungAndere field.</summary>
		public Int16? ZeiterfassungAndere
		{
			get {return GetNullableInt16(ZeiterfassungAndereFieldID);}
			set {this[ZeiterfassungAndereFieldID] = value;}
		}

		/// <summary>Gets the value of the ZeiterfassungAndere field if its value is not NULL. If its value is NULL the property will throw an exception.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public Int16 ZeiterfassungAndereValue
		{
			get {return GetInt16(ZeiterfassungAndereFieldID);}
		}

		/// <summary>
		/// The timestamp row version is hidden from binding and browsing so that it is never edited
		/// in a grid; the data layer may compare it when saving.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion


		/// <summary>returns the type of this Entity instance</summary>
		public override Type EntityType
		{
			get { return typeof(MitarbeiterItem); }
		}


		#region Create Methods
		/// <summary>Creates a new Entity based on the given adapter and the specified values</summary>
		/// <param name="adapter">The adapter used to create the entity</param>
		/// <param name="nummer">nummer</param>
		/// <param name="mandant">mandant</param>
		public static MitarbeiterItem Create(IEntityAdapter adapter, string nummer, Int16 mandant)
		{
			// The record is only built in memory with its key and adapter; nothing is written
			// until the adapter saves it.
			return new MitarbeiterItem(nummer, mandant) { Adapter = adapter};
		}
		#endregion

		#region Fetch methods
		/// <summary>Fetches a single Entity from the database or an existing one, if it's present in the adapter.</summary>
		/// <param name="adapter">The adapter used to fetch the entity.</param>
		/// <param name="nummer">nummer</param>
		/// <param name="mandant">mandant</param>
		public static MitarbeiterItem Fetch(IEntityAdapter adapter, string nummer, Int16 mandant)
		{
			// Defaults to the committed snapshot, so rows changed but not yet committed in the
			// adapter are not seen.
			return Fetch(adapter, nummer, mandant, false);
		}

		/// <summary>Fetches a single Entity from the database or an existing one, if it's present in the adapter.</summary>
		/// <param name="adapter">The adapter used to fetch the entity.</param>
		/// <param name="nummer">nummer</param>
		/// <param name="mandant">mandant</param>
		/// <param name="uncommittedSnapshot">in case the parameter is true the query will return the uncommittedSnapshot, otherwise the committedSnapshot</param>
		public static MitarbeiterItem Fetch(IEntityAdapter adapter, string nummer, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// Both key fields are added as clause parameters because the single-record fetch must
			// point at the full primary key, otherwise the adapter throws.
			parameters.AddClauseParameter(NummerFieldID, nummer);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			// The adapter may return a record it already holds instead of reading the database
			// again.
			return Fetch(adapter, parameters);
		}

		/// <summary>Fetches a single Entity from the database or an existing one, if it's present in the adapter.</summary>
		/// <param name="adapter">The adapter.</param>
		/// <param name="parameters">Querying parameters (needs to point at the pk, otherwise an exception is thrown).</param>
		public static MitarbeiterItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<MitarbeiterItem>(parameters);
		}
		#endregion

		/// <summary>Deletes the Entity from the database</summary>
		/// <param name="adapter">The adapter used to delete the entity</param>
		/// <param name="nummer">nummer</param>
		/// <param name="mandant">mandant</param>
		public static bool Delete(IEntityAdapter adapter, string nummer, Int16 mandant)
		{
			// A bare record with only the key set is enough to identify the row for deletion; no
			// fetch happens first.
			MitarbeiterItem entityToDelete = new MitarbeiterItem(nummer, mandant);

			// Failure is reported as false rather than thrown, so callers must check the result.
			return adapter.TryDelete(entityToDelete).IsSucceeded;
		}


		/// <summary>
		/// Mitarbeiter has no child sets here, so there is no key to push down to children.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
}
