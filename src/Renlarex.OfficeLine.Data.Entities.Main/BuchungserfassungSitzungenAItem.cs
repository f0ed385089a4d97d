using System;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Entity class representing table BuchungserfassungSitzungenA.
	/// </summary>
	[Serializable]
	public class BuchungserfassungSitzungenAItem : EntityItem
	{
		#region Delegates
		#endregion

		#region Fields
		/// <summary>Field Sitzung identifier.</summary>
		public const string SitzungFieldID = "Sitzung";
		/// <summary>Field Mandant identifier.</summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>Field Typ identifier.</summary>
		public const string TypFieldID = "Typ";
		/// <summary>Field Periode identifier.</summary>
		public const string PeriodeFieldID = "Periode";
		/// <summary>Field Benutzer identifier.</summary>
		public const string BenutzerFieldID = "Benutzer";
		/// <summary>Field Bezeichnung identifier.</summary>
		public const string BezeichnungFieldID = "Bezeichnung";
		/// <summary>Field Buchungsdatum identifier.</summary>
		public const string BuchungsdatumFieldID = "Buchungsdatum";
		/// <summary>Field Belegnummer identifier.</summary>
		public const string BelegnummerFieldID = "Belegnummer";
		/// <summary>Field Journal identifier.</summary>
		public const string JournalFieldID = "Journal";
		/// <summary>Field Dialog identifier.</summary>
		public const string DialogFieldID = "Dialog";
		/// <summary>Field Datum identifier.</summary>
		public const string DatumFieldID = "Datum";
		/// <summary>Field JournalAlt identifier.</summary>
		public const string JournalAltFieldID = "JournalAlt";
		/// <summary>Field Timestamp identifier.</summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion
		
		#region Constructors
		/// <summary>Default constructor.</summary>
		public BuchungserfassungSitzungenAItem()
		{
		}
		
		/// <summary>Key constructor.</summary>
		public BuchungserfassungSitzungenAItem(Int32 sitzung, Int16 mandant)
		{
			// Sitzung and Mandant form the composite key used by Fetch, Delete and FindItem.
			Sitzung = sitzung;
			Mandant = mandant;
		}

		/// <summary>Copy constructor.</summary>
		public BuchungserfassungSitzungenAItem(BuchungserfassungSitzungenAItem source)
		{
			// Clone copies the key as well; Sitzung is reset to 0 so the copy is not taken for the
			// source row, while Mandant is kept.
			Clone(source);
			// A zero Sitzung marks the copy as having no session number yet; it must be assigned
			// before saving.
			Sitzung = 0;
		}
		#endregion
		
		#region Properties
		/// <summary>Gets or sets Sitzung field.</summary>
		public Int32 Sitzung
		{
			get { return GetInt32(SitzungFieldID); }
			set { this[SitzungFieldID] = value; }
		}

		/// <summary>Gets or sets Mandant field.</summary>
		public Int16 Mandant
		{
			// Non-nullable because it is part of the key; a null column reads as the default by
			// rule.
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>Gets or sets Typ field.</summary>
		public Int16? Typ
		{
			get { return GetNullableInt16(TypFieldID); }
			set { this[TypFieldID] = value; }
		}

		/// <summary>Gets Typ field if not null. Otherwise default value is returned by rule.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public Int16 TypValue
		{
			get { return GetInt16(TypFieldID); }
		}

		/// <summary>Gets or sets Periode field.</summary>
		public Int32? Periode
		{
			get { return GetNullableInt32(PeriodeFieldID); }
			set { this[PeriodeFieldID] = value; }
		}

		/// <summary>Gets Periode field if not null. Otherwise default value is returned by rule.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public Int32 PeriodeValue
		{
			get { return GetInt32(PeriodeFieldID); }
		}

		/// <summary>Gets or sets Benutzer field.</summary>
		public String Benutzer
		{
			// Benutzer has no nullable variant here; GetString returns the default by rule for a
			// null column.
			get { return GetString(BenutzerFieldID); }
			set { this[BenutzerFieldID] = value; }
		}

		/// <summary>Gets or sets Bezeichnung field.</summary>
		public String Bezeichnung
		{
			get { return GetNullableString(BezeichnungFieldID); }
			set { this[BezeichnungFieldID] = value; }
		}

		/// <summary>Gets Bezeichnung field if not null. Otherwise default value is returned by rule.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public String BezeichnungValue
		{
			get { return GetString(BezeichnungFieldID); }
		}

		/// <summary>Gets or sets Buchungsdatum field.</summary>
		public DateTime? Buchungsdatum
		{
			get { return GetNullableDateTime(BuchungsdatumFieldID); }
			set { this[BuchungsdatumFieldID] = value; }
		}

		/// <summary>Gets Buchungsdatum field if not null. Otherwise default value is returned by rule.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public DateTime BuchungsdatumValue
		{
			get { return GetDateTime(BuchungsdatumFieldID); }
		}

		/// <summary>Gets or sets Belegnummer field.</summary>
		public String Belegnummer
		{
			get { return GetNullableString(BelegnummerFieldID); }
			set { this[BelegnummerFieldID] = value; }
		}

		/// <summary>Gets Belegnummer field if not null. Otherwise default value is returned by rule.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public String BelegnummerValue
		{
			get { return GetString(BelegnummerFieldID); }
		}

		/// <summary>Gets or sets Journal field.</summary>
		public Int16? Journal
		{
			get { return GetNullableInt16(JournalFieldID); }
			set { this[JournalFieldID] = value; }
		}

		/// <summary>Gets Journal field if not null. Otherwise default value is returned by rule.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public Int16 JournalValue
		{
			get { return GetInt16(JournalFieldID); }
		}

		/// <summary>Gets or sets Dialog field.</summary>
		public Boolean Dialog
		{
			// Nonzero reads as true; writes store -1 for true and 0 for false.
			get { return Convert.ToBoolean(GetInt16(DialogFieldID)); }
			set { this[DialogFieldID] = value ? (short)(-1) : (short)0; }
		}

		/// <summary>Gets or sets Datum field.</summary>
		public DateTime? Datum
		{
			get { return GetNullableDateTime(DatumFieldID); }
			set { this[DatumFieldID] = value; }
		}

		/// <summary>Gets Datum field if not null. Otherwise default value is returned by rule.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public DateTime DatumValue
		{
			get { return GetDateTime(DatumFieldID); }
		}

		/// <summary>Gets or sets JournalAlt field.</summary>
		public Int16? JournalAlt
		{
			get { return GetNullableInt16(JournalAltFieldID); }
			set { this[JournalAltFieldID] = value; }
		}

		/// <summary>Gets JournalAlt field if not null. Otherwise default value is returned by rule.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public Int16 JournalAltValue
		{
			get { return GetInt16(JournalAltFieldID); }
		}

		/// <summary>Gets or sets Timestamp field.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public Byte[] Timestamp
		{
			// The Timestamp bytes come from the row and are hidden from binding; keep the fetched
			// value when saving so the adapter can compare it.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>Gets the type of the contained entities.</summary>
		public override Type EntityType
		{
			get { return typeof(BuchungserfassungSitzungenAItem); }
		}
		#endregion
		
		#region Factory methods
		/// <summary>Creates a new BuchungserfassungSitzungenAItem instance</summary>
		public static BuchungserfassungSitzungenAItem Create(IEntityAdapter adapter, Int32 sitzung, Int16 mandant)
		{
			// Sets only the key and adapter; all other fields stay unset until assigned.
			return new BuchungserfassungSitzungenAItem(sitzung, mandant) { Adapter = adapter };
		}
		
		/// <summary>Creates and fetches an instance.</summary>
		public static BuchungserfassungSitzungenAItem Fetch(IEntityAdapter adapter, Int32 sitzung, Int16 mandant)
		{			
			return Fetch(adapter, sitzung, mandant, false);
		}
		
		/// <summary>Creates and fetches an instance.</summary>
		public static BuchungserfassungSitzungenAItem Fetch(IEntityAdapter adapter, Int32 sitzung, Int16 mandant, Boolean uncommittedSnapshot)
		{			
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(SitzungFieldID, sitzung);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return BuchungserfassungSitzungenAItem.Fetch(adapter, parameters);
		}

		/// <summary>Creates and fetches an instance.</summary>
		public static BuchungserfassungSitzungenAItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{			
			// Whatever the adapter returns when no row matches is passed to the caller unchanged.
			return adapter.Fetch<BuchungserfassungSitzungenAItem>(parameters);
		}
		
		/// <summary>Deletes an instance with a particular identifier.</summary>
		public static Boolean Delete(IEntityAdapter adapter, Int32 sitzung, Int16 mandant)
		{
			// The key constructor alone fills the fields needed for delete; nothing is fetched
			// first.
			var instance = new BuchungserfassungSitzungenAItem(sitzung, mandant);
			// Failure is returned as false rather than thrown, so callers must check the result.
			return adapter.TryDelete(instance).IsSucceeded;
		} 
		#endregion
		
		#region Methods
		/// <summary>Update constrained data.</summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		} 
		#endregion
	}
}
