using System;
using System.ComponentModel;
using System.Data;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region KonsolidierungItem

	/// <summary>
	/// Represents the entity object for a record in the 'Konsolidierung' table.
	/// </summary>
	[Serializable]
	public class KonsolidierungItem : EntityItem
	{
		/// <summary>
		/// Identifier for the 'Mandant' column.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// Identifier for the 'Save PWD' column.
		/// </summary>
		public const string SavePWDFieldID = "SavePWD";

		/// <summary>
		/// Identifier for the 'Kons-Kostenrechnung' column.
		/// </summary>
		public const string KonsKostenrechnungFieldID = "KonsKostenrechnung";

		/// <summary>
		/// Identifier for the 'Kons-Anlagenbuchhaltung' column.
		/// </summary>
		public const string KonsAnlagenbuchhaltungFieldID = "KonsAnlagenbuchhaltung";

		/// <summary>
		/// Identifier for the 'Kons-Planung' column.
		/// </summary>
		public const string KonsPlanungFieldID = "KonsPlanung";

		/// <summary>
		/// Identifier for the 'Timestamp' column.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Initializes a new instance of the KonsolidierungItem class.
		/// </summary>
		public KonsolidierungItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the KonsolidierungItem class.
		/// </summary>
		/// <param name="mandant"></param>
		public KonsolidierungItem(short mandant)
		{
			// Mandant is the only key column, so there is at most one consolidation record per
			// company.
			this.Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the KonsolidierungItem class.
		/// </summary>
		/// <param name="source">The object to be copied.</param>
		public KonsolidierungItem(KonsolidierungItem source)
		{
			// All columns are copied, the key included, unlike the pick-record copy constructor,
			// which clears its ID; saving the copy as new would target the same company key.
			this.Clone(source);
		}


		/// <summary>
		/// Gets or sets the value of the 'Mandant' column.
		/// </summary>
		public short Mandant
		{
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the 'Save PWD' column.
		/// </summary>
		public bool SavePWD
		{
			// The stored short is read as a flag: 0 gives false and any other value, -1 included,
			// gives true.
			get { return Convert.ToBoolean(this.GetInt16(SavePWDFieldID)); }
			// True is stored as -1, not 1, so other readers of this column that test for -1 keep
			// working; keep this pairing when adding flag columns.
			set { if (value) this[SavePWDFieldID] = (short) -1; else this[SavePWDFieldID] = (short) 0; }
		}

		/// <summary>
		/// Gets or sets the value of the 'Kons-Kostenrechnung' column.
		/// </summary>
		public bool KonsKostenrechnung
		{
			get { return Convert.ToBoolean(this.GetInt16(KonsKostenrechnungFieldID)); }
			set { if (value) this[KonsKostenrechnungFieldID] = (short) -1; else this[KonsKostenrechnungFieldID] = (short) 0; }
		}

		/// <summary>
		/// Gets or sets the value of the 'Kons-Anlagenbuchhaltung' column.
		/// </summary>
		public bool KonsAnlagenbuchhaltung
		{
			get { return Convert.ToBoolean(this.GetInt16(KonsAnlagenbuchhaltungFieldID)); }
			set { if (value) this[KonsAnlagenbuchhaltungFieldID] = (short) -1; else this[KonsAnlagenbuchhaltungFieldID] = (short) 0; }
		}

		/// <summary>
		/// Gets or sets the value of the 'Kons-Planung' column.
		/// </summary>
		public bool KonsPlanung
		{
			get { return Convert.ToBoolean(this.GetInt16(KonsPlanungFieldID)); }
			set { if (value) this[KonsPlanungFieldID] = (short) -1; else this[KonsPlanungFieldID] = (short) 0; }
		}

		/// <summary>
		/// Gets or sets the value of the 'Timestamp' column.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>
		/// Gets the exact type of the <see cref="EntityItem"/> instance. 
		/// </summary>
		public override Type EntityType
		{
			get { return typeof (KonsolidierungItem); }
		}


		/// <summary>
		/// Gets the TabelleKonsolidierungMandanten objects related to this item as a collection. 
		/// </summary>
		/// <remarks>
		/// Exceptions:
		///  <see cref="OfficeLine.Entities.Consistency.ForeignKeyConstraintException"/> is thrown when setting this 
		///  property to a value that is not consistent with the data in the database.
		/// </remarks>
		[TypeContained(typeof(KonsolidierungMandantenItem))]
		public KonsolidierungMandantenSet RelatedKonsolidierungMandanten
		{
			get
			{
				// The related source-company set is cached under this name after its first load
				// and is not re-read on later access.
				KonsolidierungMandantenSet relatedEntities = (KonsolidierungMandantenSet) Container.GetChild("RelatedKonsolidierungMandanten");
				if (relatedEntities == null)
				{
					relatedEntities = this.GetRelatedKonsolidierungMandanten();
					// Parent is set so that children added later get this item's Mandant through
					// UpdateConstrainedData.
					relatedEntities.Parent = this;
					Container.AddChild("RelatedKonsolidierungMandanten", relatedEntities);
				}
				return (relatedEntities);
			}
		}


		/// <summary>
		/// Returns a new KonsolidierungItem instance with the specified key(s), bound to the adapter.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> used to create the entity instance.</param>        
		/// <param name="mandant"></param>
		/// <returns></returns>
		/// <remarks>
		/// Exceptions:
		///  <see cref="Renlarex.OfficeLine.Data.Constraints.ForeignKeyConstraintException"/> is thrown when setting  
		///  properties.
		/// </remarks>
		public static KonsolidierungItem Create(IEntityAdapter adapter, short mandant)
		{
			// Only Mandant is set; all flag columns stay unset until assigned, and reading them
			// then gives the column default.
			return new KonsolidierungItem(mandant)
			{Adapter = adapter};
		}

		/// <summary>
		/// Returns a new KonsolidierungItem instance filled with the DataAdapter's SELECT command.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> used to create the entity instance.</param>
		/// <param name="mandant"></param>
		/// <returns></returns>
		/// <remarks>
		/// Returns a new and empty KonsolidierungItem instance if no record was found using the 
		/// key(s) specified.
		///
		/// Exceptions:
		///  <see cref="Renlarex.OfficeLine.Data.Constraints.ForeignKeyConstraintException"/> is thrown when setting  
		///  properties.
		/// </remarks>
		public static KonsolidierungItem Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}	/// <summary>
		/// Returns a new KonsolidierungItem instance filled with the DataAdapter's SELECT command.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> used to create the entity instance.</param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>
		/// <remarks>
		/// Returns a new and empty KonsolidierungItem instance if no record was found using the 
		/// key(s) specified.
		///
		/// Exceptions:
		///  <see cref="Renlarex.OfficeLine.Data.Constraints.ForeignKeyConstraintException"/> is thrown when setting  
		///  properties.
		/// </remarks>
		public static KonsolidierungItem Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Mandant is the full key, so this yields at most one record.
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}
		/// <summary>
		/// Returns a new KonsolidierungItem instance filled with the DataAdapter's SELECT command.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> used to create the entity instance.</param>
		/// <param name="parameters">A collection of query parameters used for selecting data.</param>
		/// <returns></returns>
		/// <remarks>
		/// Returns a new and empty KonsolidierungItem instance if no record was found using the 
		/// key(s) specified.
		///
		/// Exceptions:
		///  <see cref="Renlarex.OfficeLine.Data.Constraints.ForeignKeyConstraintException"/> is thrown when setting  
		///  properties.
		/// </remarks>
		public static KonsolidierungItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<KonsolidierungItem>(parameters);
		}

		/// <summary>
		/// Deletes a single KonsolidierungItem instance.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> used to delete the entity instance.</param>
		/// <param name="mandant"></param>
		/// Exceptions:
		///  <see cref="Renlarex.OfficeLine.Data.Constraints.ConstraintException"/> is thrown when setting
		///  properties.
		/// </remarks>
		public static bool Delete(IEntityAdapter adapter, short mandant)
		{
			// A key-only item is enough to identify the row to delete; the outcome is returned as
			// a flag instead of an exception.
			KonsolidierungItem item = new KonsolidierungItem(mandant);
			var result = adapter.TryDelete(item);
			return result.IsSucceeded;
		}


		/// <summary>
		/// Returns a new KonsolidierungMandantenSet filled with this item's related TabelleKonsolidierungMandanten entities.
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.KonsolidierungMandantenSet GetRelatedKonsolidierungMandanten()
		{
			// A new item has nothing stored, so an empty set is returned without a database query.
			if (this.State == EntityDataState.New)
			{
				return new KonsolidierungMandantenSet();
			}
			// Source companies are fetched only by this item's Mandant, which is the whole link
			// between the two tables.
			return KonsolidierungMandantenSet.Fetch(this.Adapter , this.Mandant, false);
		}


		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
       		// Only Mandant is copied down, since that is the one column linking a source-company
       		// row to its consolidation record.
       		if (childEntity is KonsolidierungMandantenItem)
			{	
				((KonsolidierungMandantenItem) childEntity).Mandant = this.Mandant;
			}
		}
	}
	#endregion KonsolidierungItem

	#region KonsolidierungMandantenItem

	/// <summary>
	/// Represents the entity object for a record in the 'KonsolidierungMandanten' table.
	/// </summary>
	[Serializable]
	public class KonsolidierungMandantenItem : EntityItem
	{
		/// <summary>
		/// Identifier for the 'Quelle Name' column.
		/// </summary>
		public const string QuelleNameFieldID = "QuelleName";

		/// <summary>
		/// Identifier for the 'Quelle Mandant' column.
		/// </summary>
		public const string QuelleMandantFieldID = "QuelleMandant";

		/// <summary>
		/// Identifier for the 'Mandant' column.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// Identifier for the 'Quelle Mandant Bezeichnung' column.
		/// </summary>
		public const string QuelleMandantBezeichnungFieldID = "QuelleMandantBezeichnung";

		/// <summary>
		/// Identifier for the 'Quelle NT-User' column.
		/// </summary>
		public const string QuelleNTUserFieldID = "QuelleNTUser";

		/// <summary>
		/// Identifier for the 'Quelle User' column.
		/// </summary>
		public const string QuelleUserFieldID = "QuelleUser";

		/// <summary>
		/// Identifier for the 'Quelle PWD' column.
		/// </summary>
		public const string QuellePWDFieldID = "QuellePWD";

		/// <summary>
		/// Identifier for the 'Quotale Beteiligung' column.
		/// </summary>
		public const string QuotaleBeteiligungFieldID = "QuotaleBeteiligung";

		/// <summary>
		/// Identifier for the 'Preset Anlagen' column.
		/// </summary>
		public const string PresetAnlagenFieldID = "PresetAnlagen";

		/// <summary>
		/// Identifier for the 'Auswertungskreis' column.
		/// </summary>
		public const string AuswertungskreisFieldID = "Auswertungskreis";

		/// <summary>
		/// Identifier for the 'Quelle Auswertungskreis Bezeichnung' column.
		/// </summary>
		public const string QuelleAuswertungskreisBezeichnungFieldID = "QuelleAuswertungskreisBezeichnung";

		/// <summary>
		/// Identifier for the 'Timestamp' column.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Initializes a new instance of the KonsolidierungMandantenItem class.
		/// </summary>
		public KonsolidierungMandantenItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the KonsolidierungMandantenItem class.
		/// </summary>
		/// <param name="quelleName"></param>
		/// <param name="quelleMandant"></param>
		/// <param name="mandant"></param>
		public KonsolidierungMandantenItem(string quelleName, short quelleMandant, short mandant)
		{
			// QuelleName, QuelleMandant and Mandant together form the key; all three are needed to
			// create, fetch or delete one row.
			this.QuelleName = quelleName;
			this.QuelleMandant = quelleMandant;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the KonsolidierungMandantenItem class.
		/// </summary>
		/// <param name="source">The object to be copied.</param>
		public KonsolidierungMandantenItem(KonsolidierungMandantenItem source)
		{
			// Unlike the pick record, the key is not cleared after copying, so the copy refers to
			// the same source company until its key is changed.
			this.Clone(source);
		}


		/// <summary>
		/// Gets or sets the value of the 'Quelle Name' column.
		/// </summary>
		public string QuelleName
		{
			get { return this.GetString(QuelleNameFieldID); }
			set { this[QuelleNameFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the 'Quelle Mandant' column.
		/// </summary>
		public short QuelleMandant
		{
			get { return this.GetInt16(QuelleMandantFieldID); }
			set { this[QuelleMandantFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the 'Mandant' column.
		/// </summary>
		public short Mandant
		{
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the 'Quelle Mandant Bezeichnung' column.
		/// </summary>
		public string QuelleMandantBezeichnung
		{
			// May return null when unset; QuelleMandantBezeichnungValue returns the column default
			// instead.
			get { return this.GetNullableString(QuelleMandantBezeichnungFieldID); }
			set { this[QuelleMandantBezeichnungFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the 'Quelle Mandant Bezeichnung' column or, if the value is not set, the default value of the column.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string QuelleMandantBezeichnungValue
		{
			get { return this.GetString(QuelleMandantBezeichnungFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the 'Quelle NT-User' column.
		/// </summary>
		public bool QuelleNTUser
		{
			// Stored as a short flag: 0 means false, any other value true; the setter writes -1
			// for true.
			get { return Convert.ToBoolean(this.GetInt16(QuelleNTUserFieldID)); }
			set { if (value) this[QuelleNTUserFieldID] = (short) -1; else this[QuelleNTUserFieldID] = (short) 0; }
		}

		/// <summary>
		/// Gets or sets the value of the 'Quelle User' column.
		/// </summary>
		public string QuelleUser
		{
			get { return this.GetNullableString(QuelleUserFieldID); }
			set { this[QuelleUserFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the 'Quelle User' column or, if the value is not set, the default value of the column.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string QuelleUserValue
		{
			get { return this.GetString(QuelleUserFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the 'Quelle PWD' column.
		/// </summary>
		public string QuellePWD
		{
			// Kept in the table as a plain string column; whatever is assigned here is what gets
			// stored.
			get { return this.GetNullableString(QuellePWDFieldID); }
			set { this[QuellePWDFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the 'Quelle PWD' column or, if the value is not set, the default value of the column.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string QuellePWDValue
		{
			get { return this.GetString(QuellePWDFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the 'Quotale Beteiligung' column.
		/// </summary>
		public decimal? QuotaleBeteiligung
		{
			// Null means no share was set; QuotaleBeteiligungValue returns the column default
			// instead.
			get { return this.GetNullableDecimal(QuotaleBeteiligungFieldID); }
			set { this[QuotaleBeteiligungFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the 'Quotale Beteiligung' column or, if the value is not set, the default value of the column.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal QuotaleBeteiligungValue
		{
			get { return this.GetDecimal(QuotaleBeteiligungFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the 'Preset Anlagen' column.
		/// </summary>
		public string PresetAnlagen
		{
			get { return this.GetNullableString(PresetAnlagenFieldID); }
			set { this[PresetAnlagenFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the 'Preset Anlagen' column or, if the value is not set, the default value of the column.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string PresetAnlagenValue
		{
			get { return this.GetString(PresetAnlagenFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the 'Auswertungskreis' column.
		/// </summary>
		public short? Auswertungskreis
		{
			// Null means no evaluation circle is set; AuswertungskreisValue falls back to the
			// column default.
			get { return this.GetNullableInt16(AuswertungskreisFieldID); }
			set { this[AuswertungskreisFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the 'Auswertungskreis' column or, if the value is not set, the default value of the column.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short AuswertungskreisValue
		{
			get { return this.GetInt16(AuswertungskreisFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the 'Quelle Auswertungskreis Bezeichnung' column.
		/// </summary>
		public string QuelleAuswertungskreisBezeichnung
		{
			get { return this.GetNullableString(QuelleAuswertungskreisBezeichnungFieldID); }
			set { this[QuelleAuswertungskreisBezeichnungFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the 'Quelle Auswertungskreis Bezeichnung' column or, if the value is not set, the default value of the column.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string QuelleAuswertungskreisBezeichnungValue
		{
			get { return this.GetString(QuelleAuswertungskreisBezeichnungFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the 'Timestamp' column.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>
		/// Gets the exact type of the <see cref="EntityItem"/> instance. 
		/// </summary>
		public override Type EntityType
		{
			get { return typeof (KonsolidierungMandantenItem); }
		}


		/// <summary>
		/// Gets the TabelleKonsolidierungMandantenUms objects related to this item as a collection. 
		/// </summary>
		/// <remarks>
		/// Exceptions:
		///  <see cref="OfficeLine.Entities.Consistency.ForeignKeyConstraintException"/> is thrown when setting this 
		///  property to a value that is not consistent with the data in the database.
		/// </remarks>
		[TypeContained(typeof(KonsolidierungMandantenUmsItem))]
		public KonsolidierungMandantenUmsSet RelatedKonsolidierungMandantenUms
		{
			get
			{
				// The account-mapping set is loaded once and cached under this name; later reads
				// do not touch the database.
				KonsolidierungMandantenUmsSet relatedEntities = (KonsolidierungMandantenUmsSet) Container.GetChild("RelatedKonsolidierungMandantenUms");
				if (relatedEntities == null)
				{
					relatedEntities = this.GetRelatedKonsolidierungMandantenUms();
					// Parent is set so rows added to this set get all three key columns through
					// UpdateConstrainedData.
					relatedEntities.Parent = this;
					Container.AddChild("RelatedKonsolidierungMandantenUms", relatedEntities);
				}
				return (relatedEntities);
			}
		}


		/// <summary>
		/// Returns a new KonsolidierungMandantenItem instance with the specified key(s), bound to the adapter.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> used to create the entity instance.</param>        
		/// <param name="quelleName"></param>
		/// <param name="quelleMandant"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>
		/// <remarks>
		/// Exceptions:
		///  <see cref="Renlarex.OfficeLine.Data.Constraints.ForeignKeyConstraintException"/> is thrown when setting  
		///  properties.
		/// </remarks>
		public static KonsolidierungMandantenItem Create(IEntityAdapter adapter, string quelleName, short quelleMandant, short mandant)
		{
			// Only the three key columns are set; the other columns keep their defaults until
			// assigned.
			return new KonsolidierungMandantenItem(quelleName, quelleMandant, mandant)
			{Adapter = adapter};
		}

		/// <summary>
		/// Returns a new KonsolidierungMandantenItem instance filled with the DataAdapter's SELECT command.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> used to create the entity instance.</param>
		/// <param name="quelleName"></param>
		/// <param name="quelleMandant"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>
		/// <remarks>
		/// Returns a new and empty KonsolidierungMandantenItem instance if no record was found using the 
		/// key(s) specified.
		///
		/// Exceptions:
		///  <see cref="Renlarex.OfficeLine.Data.Constraints.ForeignKeyConstraintException"/> is thrown when setting  
		///  properties.
		/// </remarks>
		public static KonsolidierungMandantenItem Fetch(IEntityAdapter adapter, string quelleName, short quelleMandant, short mandant)
		{
			return Fetch(adapter, quelleName, quelleMandant, mandant, false);
		}	/// <summary>
		/// Returns a new KonsolidierungMandantenItem instance filled with the DataAdapter's SELECT command.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> used to create the entity instance.</param>
		/// <param name="quelleName"></param>
		/// <param name="quelleMandant"></param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>
		/// <remarks>
		/// Returns a new and empty KonsolidierungMandantenItem instance if no record was found using the 
		/// key(s) specified.
		///
		/// Exceptions:
		///  <see cref="Renlarex.OfficeLine.Data.Constraints.ForeignKeyConstraintException"/> is thrown when setting  
		///  properties.
		/// </remarks>
		public static KonsolidierungMandantenItem Fetch(IEntityAdapter adapter, string quelleName, short quelleMandant, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(QuelleNameFieldID, quelleName);
			parameters.AddClauseParameter(QuelleMandantFieldID, quelleMandant);
			// All three key columns go into the clause; leaving one out could match several source
			// rows.
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}
		/// <summary>
		/// Returns a new KonsolidierungMandantenItem instance filled with the DataAdapter's SELECT command.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> used to create the entity instance.</param>
		/// <param name="parameters">A collection of query parameters used for selecting data.</param>
		/// <returns></returns>
		/// <remarks>
		/// Returns a new and empty KonsolidierungMandantenItem instance if no record was found using the 
		/// key(s) specified.
		///
		/// Exceptions:
		///  <see cref="Renlarex.OfficeLine.Data.Constraints.ForeignKeyConstraintException"/> is thrown when setting  
		///  properties.
		/// </remarks>
		public static KonsolidierungMandantenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<KonsolidierungMandantenItem>(parameters);
		}

		/// <summary>
		/// Deletes a single KonsolidierungMandantenItem instance.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> used to delete the entity instance.</param>
		/// <param name="quelleName"></param>
		/// <param name="quelleMandant"></param>
		/// <param name="mandant"></param>
		/// Exceptions:
		///  <see cref="Renlarex.OfficeLine.Data.Constraints.ConstraintException"/> is thrown when setting
		///  properties.
		/// </remarks>
		public static bool Delete(IEntityAdapter adapter, string quelleName, short quelleMandant, short mandant)
		{
			// The row is addressed only by its three key values; no fetch happens before deleting.
			KonsolidierungMandantenItem item = new KonsolidierungMandantenItem(quelleName, quelleMandant, mandant);
			var result = adapter.TryDelete(item);
			return result.IsSucceeded;
		}


		/// <summary>
		/// Returns a new KonsolidierungMandantenUmsSet filled with this item's related TabelleKonsolidierungMandantenUms entities.
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.KonsolidierungMandantenUmsSet GetRelatedKonsolidierungMandantenUms()
		{
			// A source row that has not been saved yet cannot have account mappings, so no query
			// is made.
			if (this.State == EntityDataState.New)
			{
				return new KonsolidierungMandantenUmsSet();
			}
			// Mappings are fetched by the three columns this row shares with them; QuelleKto and
			// KtoTyp are left open so every mapped account comes back.
			return KonsolidierungMandantenUmsSet.Fetch(this.Adapter , this.QuelleName , this.QuelleMandant , this.Mandant, false);
		}


		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
       		// Copies all three shared key columns into the child so the mapping stays tied to this
       		// source company.
       		if (childEntity is KonsolidierungMandantenUmsItem)
			{	
				((KonsolidierungMandantenUmsItem) childEntity).QuelleName = this.QuelleName;
				((KonsolidierungMandantenUmsItem) childEntity).QuelleMandant = this.QuelleMandant;
				((KonsolidierungMandantenUmsItem) childEntity).Mandant = this.Mandant;
			}
		}
	}
	#endregion KonsolidierungMandantenItem

	#region KonsolidierungMandantenSet

	/// <summary>
	/// Represents a typed collection of <see cref="KonsolidierungMandantenItem"/> objects.
	/// </summary>
	[Serializable]
	public class KonsolidierungMandantenSet : EntitySet<KonsolidierungMandantenItem>
	{
		/// <summary>
		/// Initializes a new instance of the KonsolidierungMandantenSet class.
		/// </summary>
		public KonsolidierungMandantenSet()
		{
		}


		/// <summary>
		/// Gets the exact type of all items of this entity collection. 
		/// </summary>
		public override Type EntityType
		{
			get { return typeof (KonsolidierungMandantenItem); }
		}

		/// <summary>
		/// Returns a new KonsolidierungMandantenSet filled with the DataAdapter's SELECT command.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> used to create the entity instance.</param>
		/// <param name="mandant">A value for the 'Mandant' column.</param>
		/// <returns>Returns a new and empty KonsolidierungMandantenSet instance if no record was found using the 
		/// key(s) specified.</returns>
		public static KonsolidierungMandantenSet Fetch(IEntityAdapter adapter, short mandant)
		{			
			return Fetch(adapter, mandant, false);
		}	/// <summary>
		/// Returns a new KonsolidierungMandantenSet filled with the DataAdapter's SELECT command.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> used to create the entity instance.</param>
		/// <param name="mandant">A value for the 'Mandant' column.</param>
		/// <param name="uncommittedSnapshot">A value indicating whether an uncommitted snapshot is read.</param>
		/// <returns>Returns a new and empty KonsolidierungMandantenSet instance if no record was found using the 
		/// key(s) specified.</returns>
		public static KonsolidierungMandantenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}



		/// <summary>
		/// Returns a new KonsolidierungMandantenSet filled with the DataAdapter's SELECT command.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> used to create the entity instance.</param>
		/// <param name="parameters">A collection of query parameters used for selecting data.</param>
		/// <returns>
		/// Returns a new and empty KonsolidierungMandantenSet instance if no record was found using the 
		/// key(s) specified.
		/// </returns>
		public static KonsolidierungMandantenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<KonsolidierungMandantenSet>(parameters);
		}
		

		/// <summary>
		/// Finds the first <see cref="KonsolidierungMandantenItem"/> instance by primary key.
		/// </summary>
		/// <param name="quelleName"></param>
		/// <param name="quelleMandant"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>
		public KonsolidierungMandantenItem FindItem(string quelleName, short quelleMandant, short mandant)
		{
			Renlarex.Core.ComponentModel.PredicatePropertyCollection predicateParameters = 
				new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			predicateParameters.AddEquals("QuelleName", quelleName);
			predicateParameters.AddEquals("QuelleMandant", quelleMandant);
			predicateParameters.AddEquals("Mandant", mandant);
			return FindFirst(predicateParameters);
		}
	}
	#endregion KonsolidierungMandantenSet

	#region KonsolidierungMandantenUmsItem

	/// <summary>
	/// Represents the entity object for a record in the 'KonsolidierungMandantenUms' table.
	/// </summary>
	[Serializable]
	public class KonsolidierungMandantenUmsItem : EntityItem
	{
		/// <summary>
		/// Identifier for the 'Quelle Kto' column.
		/// </summary>
		public const string QuelleKtoFieldID = "QuelleKto";

		/// <summary>
		/// Identifier for the 'Quelle Name' column.
		/// </summary>
		public const string QuelleNameFieldID = "QuelleName";

		/// <summary>
		/// Identifier for the 'Quelle Mandant' column.
		/// </summary>
		public const string QuelleMandantFieldID = "QuelleMandant";

		/// <summary>
		/// Identifier for the 'Kto-Typ' column.
		/// </summary>
		public const string KtoTypFieldID = "KtoTyp";

		/// <summary>
		/// Identifier for the 'Mandant' column.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// Identifier for the 'Quelle Kto-Bez' column.
		/// </summary>
		public const string QuelleKtoBezFieldID = "QuelleKtoBez";

		/// <summary>
		/// Identifier for the 'Kto' column.
		/// </summary>
		public const string KtoFieldID = "Kto";

		/// <summary>
		/// Identifier for the 'Timestamp' column.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Initializes a new instance of the KonsolidierungMandantenUmsItem class.
		/// </summary>
		public KonsolidierungMandantenUmsItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the KonsolidierungMandantenUmsItem class.
		/// </summary>
		/// <param name="quelleKto"></param>
		/// <param name="quelleName"></param>
		/// <param name="quelleMandant"></param>
		/// <param name="ktoTyp"></param>
		/// <param name="mandant"></param>
		public KonsolidierungMandantenUmsItem(string quelleKto, string quelleName, short quelleMandant, short ktoTyp, short mandant)
		{
			// The five columns QuelleKto, QuelleName, QuelleMandant, KtoTyp and Mandant together
			// form the key.
			this.QuelleKto = quelleKto;
			this.QuelleName = quelleName;
			this.QuelleMandant = quelleMandant;
			this.KtoTyp = ktoTyp;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the KonsolidierungMandantenUmsItem class.
		/// </summary>
		/// <param name="source">The object to be copied.</param>
		public KonsolidierungMandantenUmsItem(KonsolidierungMandantenUmsItem source)
		{
			this.Clone(source);
		}


		/// <summary>
		/// Gets or sets the value of the 'Quelle Kto' column.
		/// </summary>
		public string QuelleKto
		{
			get { return this.GetString(QuelleKtoFieldID); }
			set { this[QuelleKtoFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the 'Quelle Name' column.
		/// </summary>
		public string QuelleName
		{
			get { return this.GetString(QuelleNameFieldID); }
			set { this[QuelleNameFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the 'Quelle Mandant' column.
		/// </summary>
		public short QuelleMandant
		{
			get { return this.GetInt16(QuelleMandantFieldID); }
			set { this[QuelleMandantFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the 'Kto-Typ' column.
		/// </summary>
		public short KtoTyp
		{
			get { return this.GetInt16(KtoTypFieldID); }
			set { this[KtoTypFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the 'Mandant' column.
		/// </summary>
		public short Mandant
		{
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the 'Quelle Kto-Bez' column.
		/// </summary>
		public string QuelleKtoBez
		{
			get { return this.GetNullableString(QuelleKtoBezFieldID); }
			set { this[QuelleKtoBezFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the 'Quelle Kto-Bez' column or, if the value is not set, the default value of the column.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string QuelleKtoBezValue
		{
			get { return this.GetString(QuelleKtoBezFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the 'Kto' column.
		/// </summary>
		public string Kto
		{
			// The target account may be null when no mapping is set; KtoValue returns the column
			// default instead.
			get { return this.GetNullableString(KtoFieldID); }
			set { this[KtoFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the 'Kto' column or, if the value is not set, the default value of the column.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string KtoValue
		{
			get { return this.GetString(KtoFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the 'Timestamp' column.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>
		/// Gets the exact type of the <see cref="EntityItem"/> instance. 
		/// </summary>
		public override Type EntityType
		{
			get { return typeof (KonsolidierungMandantenUmsItem); }
		}


		/// <summary>
		/// Returns a new KonsolidierungMandantenUmsItem instance with the specified key(s), bound to the adapter.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> used to create the entity instance.</param>        
		/// <param name="quelleKto"></param>
		/// <param name="quelleName"></param>
		/// <param name="quelleMandant"></param>
		/// <param name="ktoTyp"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>
		/// <remarks>
		/// Exceptions:
		///  <see cref="Renlarex.OfficeLine.Data.Constraints.ForeignKeyConstraintException"/> is thrown when setting  
		///  properties.
		/// </remarks>
		public static KonsolidierungMandantenUmsItem Create(IEntityAdapter adapter, string quelleKto, string quelleName, short quelleMandant, short ktoTyp, short mandant)
		{
			return new KonsolidierungMandantenUmsItem(quelleKto, quelleName, quelleMandant, ktoTyp, mandant)
			{Adapter = adapter};
		}

		/// <summary>
		/// Returns a new KonsolidierungMandantenUmsItem instance filled with the DataAdapter's SELECT command.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> used to create the entity instance.</param>
		/// <param name="quelleKto"></param>
		/// <param name="quelleName"></param>
		/// <param name="quelleMandant"></param>
		/// <param name="ktoTyp"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>
		/// <remarks>
		/// Returns a new and empty KonsolidierungMandantenUmsItem instance if no record was found using the 
		/// key(s) specified.
		///
		/// Exceptions:
		///  <see cref="Renlarex.OfficeLine.Data.Constraints.ForeignKeyConstraintException"/> is thrown when setting  
		///  properties.
		/// </remarks>
		public static KonsolidierungMandantenUmsItem Fetch(IEntityAdapter adapter, string quelleKto, string quelleName, short quelleMandant, short ktoTyp, short mandant)
		{
			return Fetch(adapter, quelleKto, quelleName, quelleMandant, ktoTyp, mandant, false);
		}	/// <summary>
		/// Returns a new KonsolidierungMandantenUmsItem instance filled with the DataAdapter's SELECT command.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> used to create the entity instance.</param>
		/// <param name="quelleKto"></param>
		/// <param name="quelleName"></param>
		/// <param name="quelleMandant"></param>
		/// <param name="ktoTyp"></param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>
		/// <remarks>
		/// Returns a new and empty KonsolidierungMandantenUmsItem instance if no record was found using the 
		/// key(s) specified.
		///
		/// Exceptions:
		///  <see cref="Renlarex.OfficeLine.Data.Constraints.ForeignKeyConstraintException"/> is thrown when setting  
		///  properties.
		/// </remarks>
		public static KonsolidierungMandantenUmsItem Fetch(IEntityAdapter adapter, string quelleKto, string quelleName, short quelleMandant, short ktoTyp, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(QuelleKtoFieldID, quelleKto);
			parameters.AddClauseParameter(QuelleNameFieldID, quelleName);
			parameters.AddClauseParameter(QuelleMandantFieldID, quelleMandant);
			parameters.AddClauseParameter(KtoTypFieldID, ktoTyp);
			// All five key columns are required; the set-level Fetch overloads take fewer and can
			// return many rows.
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}
		/// <summary>
		/// Returns a new KonsolidierungMandantenUmsItem instance filled with the DataAdapter's SELECT command.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> used to create the entity instance.</param>
		/// <param name="parameters">A collection of query parameters used for selecting data.</param>
		/// <returns></returns>
		/// <remarks>
		/// Returns a new and empty KonsolidierungMandantenUmsItem instance if no record was found using the 
		/// key(s) specified.
		///
		/// Exceptions:
		///  <see cref="Renlarex.OfficeLine.Data.Constraints.ForeignKeyConstraintException"/> is thrown when setting  
		///  properties.
		/// </remarks>
		public static KonsolidierungMandantenUmsItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<KonsolidierungMandantenUmsItem>(parameters);
		}

		/// <summary>
		/// Deletes a single KonsolidierungMandantenUmsItem instance.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> used to delete the entity instance.</param>
		/// <param name="quelleKto"></param>
		/// <param name="quelleName"></param>
		/// <param name="quelleMandant"></param>
		/// <param name="ktoTyp"></param>
		/// <param name="mandant"></param>
		/// Exceptions:
		///  <see cref="Renlarex.OfficeLine.Data.Constraints.ConstraintException"/> is thrown when setting
		///  properties.
		/// </remarks>
		public static bool Delete(IEntityAdapter adapter, string quelleKto, string quelleName, short quelleMandant, short ktoTyp, short mandant)
		{
			// The item holds only the five key values; the result reports success as a flag.
			KonsolidierungMandantenUmsItem item = new KonsolidierungMandantenUmsItem(quelleKto, quelleName, quelleMandant, ktoTyp, mandant);
			var result = adapter.TryDelete(item);
			return result.IsSucceeded;
		}


		/// <summary>
		/// Account mappings have no child entities, so there is no key to copy down.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
       	}
	}
	#endregion KonsolidierungMandantenUmsItem

	#region KonsolidierungMandantenUmsSet

	/// <summary>
	/// Represents a typed collection of <see cref="KonsolidierungMandantenUmsItem"/> objects.
	/// </summary>
	[Serializable]
	public class KonsolidierungMandantenUmsSet : EntitySet<KonsolidierungMandantenUmsItem>
	{
		/// <summary>
		/// Initializes a new instance of the KonsolidierungMandantenUmsSet class.
		/// </summary>
		public KonsolidierungMandantenUmsSet()
		{
		}


		/// <summary>
		/// Gets the exact type of all items of this entity collection. 
		/// </summary>
		public override Type EntityType
		{
			get { return typeof (KonsolidierungMandantenUmsItem); }
		}

		/// <summary>
		/// Returns a new KonsolidierungMandantenUmsSet filled with the DataAdapter's SELECT command.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> used to create the entity instance.</param>
		/// <param name="mandant">A value for the 'Mandant' column.</param>
		/// <returns>Returns a new and empty KonsolidierungMandantenUmsSet instance if no record was found using the 
		/// key(s) specified.</returns>
		public static KonsolidierungMandantenUmsSet Fetch(IEntityAdapter adapter, short mandant)
		{			
			return Fetch(adapter, mandant, false);
		}	/// <summary>
		/// Returns a new KonsolidierungMandantenUmsSet filled with the DataAdapter's SELECT command.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> used to create the entity instance.</param>
		/// <param name="mandant">A value for the 'Mandant' column.</param>
		/// <param name="uncommittedSnapshot">A value indicating whether an uncommitted snapshot is read.</param>
		/// <returns>Returns a new and empty KonsolidierungMandantenUmsSet instance if no record was found using the 
		/// key(s) specified.</returns>
		public static KonsolidierungMandantenUmsSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Filters only by company, so every account mapping of every source company of that
			// company is loaded.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}



		/// <summary>
		/// Returns a new KonsolidierungMandantenUmsSet filled with the DataAdapter's SELECT command.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> used to create the entity instance.</param>
		/// <param name="parameters">A collection of query parameters used for selecting data.</param>
		/// <returns>
		/// Returns a new and empty KonsolidierungMandantenUmsSet instance if no record was found using the 
		/// key(s) specified.
		/// </returns>
		public static KonsolidierungMandantenUmsSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<KonsolidierungMandantenUmsSet>(parameters);
		}
		

		/// <summary>
		/// Finds the first <see cref="KonsolidierungMandantenUmsItem"/> instance by primary key.
		/// </summary>
		/// <param name="quelleKto"></param>
		/// <param name="quelleName"></param>
		/// <param name="quelleMandant"></param>
		/// <param name="ktoTyp"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>
		public KonsolidierungMandantenUmsItem FindItem(string quelleKto, string quelleName, short quelleMandant, short ktoTyp, short mandant)
		{
			// Matches on all five key columns against rows already in this set; the database is
			// not queried.
			Renlarex.Core.ComponentModel.PredicatePropertyCollection predicateParameters = 
				new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			predicateParameters.AddEquals("QuelleKto", quelleKto);
			predicateParameters.AddEquals("QuelleName", quelleName);
			predicateParameters.AddEquals("QuelleMandant", quelleMandant);
			predicateParameters.AddEquals("KtoTyp", ktoTyp);
			predicateParameters.AddEquals("Mandant", mandant);
			return FindFirst(predicateParameters);
		}

		/// <summary>
		/// Returns a new KonsolidierungMandantenUmsSet filled with the DataAdapter's SELECT command.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> used to create the entity instance.</param>
		/// <param name="quelleName">A value for the 'QuelleName' column.</param>
		/// <param name="quelleMandant">A value for the 'QuelleMandant' column.</param>
		/// <param name="mandant">A value for the 'Mandant' column.</param>
		/// <param name="uncommittedSnapshot">A value indicating whether an uncommitted snapshot is read.</param>
		/// <returns>Returns a new and empty KonsolidierungMandantenUmsSet instance if no record was found using the 
		/// key(s) specified.</returns>
		public static KonsolidierungMandantenUmsSet Fetch(IEntityAdapter adapter, string quelleName, short quelleMandant, short mandant, bool uncommittedSnapshot)
		{
			// QuelleKto and KtoTyp are left out of the clause, so this returns every account
			// mapping of one source company; the parent source item uses it.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Unlike the item-level overloads, these column names are written as literals, so they
			// must match the item's FieldID constants if a column is renamed.
			parameters.AddClauseParameter("QuelleName", quelleName);
			parameters.AddClauseParameter("QuelleMandant", quelleMandant);
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}
	}
	#endregion KonsolidierungMandantenUmsSet
}
