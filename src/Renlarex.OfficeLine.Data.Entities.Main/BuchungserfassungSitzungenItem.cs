using System;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Entity class representing table BuchungserfassungSitzungen.
	/// </summary>
	[Serializable]
	public class BuchungserfassungSitzungenItem : EntityItem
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
		public BuchungserfassungSitzungenItem()
		{
		}
		
		/// <summary>Key constructor.</summary>
		public BuchungserfassungSitzungenItem(Int32 sitzung, Int16 mandant)
		{
			// Sitzung and Mandant form the composite key; the child posting lines are fetched and
			// stamped with these two values.
			Sitzung = sitzung;
			Mandant = mandant;
		}

		/// <summary>Copy constructor.</summary>
		public BuchungserfassungSitzungenItem(BuchungserfassungSitzungenItem source)
		{
			// Clone copies the key and possibly cached children; Sitzung is reset to 0 so the copy
			// does not point at the source session.
			Clone(source);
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
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>Gets the type of the contained entities.</summary>
		public override Type EntityType
		{
			get { return typeof(BuchungserfassungSitzungenItem); }
		}
		#endregion
		#region RelatedData
		/// <summary>Get the related BuchungserfassungSet entities.</summary>
		[TypeContained(typeof(BuchungserfassungItem))]
		public BuchungserfassungSet RelatedBuchungserfassung
		{
			get
			{
				// The child set is cached in the container under this name, so it is loaded once
				// per item and later edits to it are kept.
				BuchungserfassungSet related = (BuchungserfassungSet)this.Container.GetChild("RelatedBuchungserfassung");
				if (related == null)
				{
					// A new item gets an empty set without a query; otherwise the lines are
					// fetched by this item's Sitzung and Mandant.
					related = this.GetRelatedBuchungserfassung();
					// Setting Parent lets the set reach this item, which stamps Sitzung and
					// Mandant on added lines through UpdateConstrainedData.
					related.Parent = this;
					this.Container.AddChild("RelatedBuchungserfassung", related);
				}
				return related;
			}
		}		
		#endregion	
		#region Factory methods
		/// <summary>Creates a new BuchungserfassungSitzungenItem instance</summary>
		public static BuchungserfassungSitzungenItem Create(IEntityAdapter adapter, Int32 sitzung, Int16 mandant)
		{
			return new BuchungserfassungSitzungenItem(sitzung, mandant) { Adapter = adapter };
		}
		
		/// <summary>Creates and fetches an instance.</summary>
		public static BuchungserfassungSitzungenItem Fetch(IEntityAdapter adapter, Int32 sitzung, Int16 mandant)
		{			
			return Fetch(adapter, sitzung, mandant, false);
		}
		
		/// <summary>Creates and fetches an instance.</summary>
		public static BuchungserfassungSitzungenItem Fetch(IEntityAdapter adapter, Int32 sitzung, Int16 mandant, Boolean uncommittedSnapshot)
		{			
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(SitzungFieldID, sitzung);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return BuchungserfassungSitzungenItem.Fetch(adapter, parameters);
		}

		/// <summary>Creates and fetches an instance.</summary>
		public static BuchungserfassungSitzungenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{			
			return adapter.Fetch<BuchungserfassungSitzungenItem>(parameters);
		}
		
		/// <summary>Deletes an instance with a particular identifier.</summary>
		public static Boolean Delete(IEntityAdapter adapter, Int32 sitzung, Int16 mandant)
		{
			var instance = new BuchungserfassungSitzungenItem(sitzung, mandant);
			return adapter.TryDelete(instance).IsSucceeded;
		} 
		#endregion
		
		#region Methods
		/// <summary>Get the related BuchungserfassungSet entities.</summary>
		public BuchungserfassungSet GetRelatedBuchungserfassung()
		{
			// An unsaved session has no rows in the database, so a query would be wasted; an empty
			// set is returned instead.
			if (this.State == EntityDataState.New)
				return new BuchungserfassungSet();

			// Always a committed read, whatever mode was used to fetch this session.
			return BuchungserfassungSet.Fetch(this.Adapter, this.Sitzung, this.Mandant, false);
		}		

		/// <summary>Update constrained data.</summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			// Copies the key onto a child posting line so it stays linked to this session;
			// changing the session key later does not update lines already stamped.
			if (childEntity is BuchungserfassungItem)
			{
				((BuchungserfassungItem)childEntity).Sitzung = this.Sitzung;
				((BuchungserfassungItem)childEntity).Mandant = this.Mandant;
				return;
			}
		} 
		#endregion
	}
}
