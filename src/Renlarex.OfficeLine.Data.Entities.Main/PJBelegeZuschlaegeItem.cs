using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// A class representing a single Renlarex.OfficeLine.Data.Entities.Main.PJBelegeZuschlaege using the Advanced Data Layer.
	/// </summary>
	/// <remarks>Use this class to encapsulate updatable data originating from the table 'PJBelegeZuschlaege'.</remarks>
	[Serializable]
	public class PJBelegeZuschlaegeItem : EntityItem
	{
		
		#region Public Constants
		/// <summary>
		/// Field names must match the column names exactly, because both property access and query
		/// clauses use these strings.
		/// </summary>
		public const string BelIDFieldID = "BelID";

		public const string ZuschlagIDFieldID = "ZuschlagID";

		public const string VorPosIDFieldID = "VorPosID";

		/// <summary>
		/// Steuerperiode is part of the key, so the same surcharge can be stored once for each tax
		/// period.
		/// </summary>
		public const string SteuerperiodeFieldID = "Steuerperiode";

		public const string ErfassungstypFieldID = "Erfassungstyp";

		public const string MandantFieldID = "Mandant";

		public const string ZuschlagFieldID = "Zuschlag";

		public const string ZuschlagInternFieldID = "ZuschlagIntern";

		public const string AbWertFieldID = "AbWert";

		public const string SortierungFieldID = "Sortierung";

		public const string ErloescodeFieldID = "Erloescode";

		public const string SachkontoFieldID = "Sachkonto";

		public const string SteuerklasseFieldID = "Steuerklasse";

		public const string SteuercodeFieldID = "Steuercode";

		public const string SteuerbetragFieldID = "Steuerbetrag";

		/// <summary>
		/// Flag columns below are stored as Int16 values and exposed as bool.
		/// </summary>
		public const string IstErledigtFieldID = "IstErledigt";

		public const string GGBerechnetFieldID = "GGBerechnet";

		public const string GGErfuelltProjektFieldID = "GGErfuelltProjekt";

		public const string SCKennzeichenFieldID = "SCKennzeichen";

		public const string ReverseChargeFieldID = "ReverseCharge";

		public const string BesteuerungsartFieldID = "Besteuerungsart";

		public const string IstSkontierfaehigFieldID = "IstSkontierfaehig";

		/// <summary>
		/// The timestamp column is kept as a raw byte array and is never built by this class.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion
		#region Constructor methods
		
		/// <summary>
		/// Leaves every field unset. Used by the adapter when it materialises rows.
		/// </summary>
		public PJBelegeZuschlaegeItem(): base() {}
		
		/// <summary>
		/// Sets only the six key fields. All other columns stay unset until they are assigned.
		/// </summary>
		public PJBelegeZuschlaegeItem(System.Int32 belID, System.Int32 zuschlagID, System.Int32 vorPosID, System.Int32 steuerperiode, System.Int32 erfassungstyp, System.Int16 mandant)
		{
			this.BelID = belID;
			this.ZuschlagID = zuschlagID;
			this.VorPosID = vorPosID;
			this.Steuerperiode = steuerperiode;
			this.Erfassungstyp = erfassungstyp;
			this.Mandant = mandant;	
		}
		
				
		/// <summary>
		/// Clones a PJBelegeZuschlaegeItem by making a copy of another PJBelegeZuschlaegeItem.
		/// </summary>
		/// <returns>A PJBelegeZuschlaegeItem instance.</returns>
		/// <remarks>Use this method to clone an existing instance of a PJBelegeZuschlaegeItem class.</remarks>
		public PJBelegeZuschlaegeItem(PJBelegeZuschlaegeItem source)
		{
			// Copies field values from the source through the base Clone.
			this.Clone(source);
		}
		
		#endregion
		#region Synthetic Properties (Include, Constraint, AutoIncrement, Table)

		public System.Int32 BelID
		{
			get {return GetInt32(BelIDFieldID);}
			set {this[BelIDFieldID] = value;}
		}

		public System.Int32 ZuschlagID
		{
			get {return GetInt32(ZuschlagIDFieldID);}
			set {this[ZuschlagIDFieldID] = value;}
		}

		public System.Int32 VorPosID
		{
			get {return GetInt32(VorPosIDFieldID);}
			set {this[VorPosIDFieldID] = value;}
		}

		public System.Int32 Steuerperiode
		{
			get {return GetInt32(SteuerperiodeFieldID);}
			set {this[SteuerperiodeFieldID] = value;}
		}

		public System.Int32 Erfassungstyp
		{
			get {return GetInt32(ErfassungstypFieldID);}
			set {this[ErfassungstypFieldID] = value;}
		}

		public System.Int16 Mandant
		{
			get {return GetInt16(MandantFieldID);}
			set {this[MandantFieldID] = value;}
		}

		/// <summary>
		/// Nullable accessor. A database NULL comes back as null.
		/// </summary>
		public System.Decimal? Zuschlag
		{
			get {return GetNullableDecimal(ZuschlagFieldID);}
			set {this[ZuschlagFieldID] = value;}
		}

		/// <summary>
		/// Non-nullable twin for code that wants a plain value. It is hidden from binding so grids
		/// show only the nullable column.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.Decimal ZuschlagValue
		{
			get {return GetDecimal(ZuschlagFieldID);}
		}

		public System.Decimal? ZuschlagIntern
		{
			get {return GetNullableDecimal(ZuschlagInternFieldID);}
			set {this[ZuschlagInternFieldID] = value;}
		}

		[HiddenForDataBinding, Browsable(false)]
		public System.Decimal ZuschlagInternValue
		{
			get {return GetDecimal(ZuschlagInternFieldID);}
		}

		public System.Decimal? AbWert
		{
			get {return GetNullableDecimal(AbWertFieldID);}
			set {this[AbWertFieldID] = value;}
		}

		[HiddenForDataBinding, Browsable(false)]
		public System.Decimal AbWertValue
		{
			get {return GetDecimal(AbWertFieldID);}
		}

		public System.Int16? Sortierung
		{
			get {return GetNullableInt16(SortierungFieldID);}
			set {this[SortierungFieldID] = value;}
		}

		[HiddenForDataBinding, Browsable(false)]
		public System.Int16 SortierungValue
		{
			get {return GetInt16(SortierungFieldID);}
		}

		public System.Int16? Erloescode
		{
			get {return GetNullableInt16(ErloescodeFieldID);}
			set {this[ErloescodeFieldID] = value;}
		}

		[HiddenForDataBinding, Browsable(false)]
		public System.Int16 ErloescodeValue
		{
			get {return GetInt16(ErloescodeFieldID);}
		}

		/// <summary>
		/// Sachkonto uses GetNullableString, while SachkontoValue uses GetString, so the two can
		/// differ when the column is NULL.
		/// </summary>
		public System.String Sachkonto
		{
			get {return GetNullableString(SachkontoFieldID);}
			set {this[SachkontoFieldID] = value;}
		}

		[HiddenForDataBinding, Browsable(false)]
		public System.String SachkontoValue
		{
			get {return GetString(SachkontoFieldID);}
		}

		public System.Int16? Steuerklasse
		{
			get {return GetNullableInt16(SteuerklasseFieldID);}
			set {this[SteuerklasseFieldID] = value;}
		}

		[HiddenForDataBinding, Browsable(false)]
		public System.Int16 SteuerklasseValue
		{
			get {return GetInt16(SteuerklasseFieldID);}
		}

		public System.Int16? Steuercode
		{
			get {return GetNullableInt16(SteuercodeFieldID);}
			set {this[SteuercodeFieldID] = value;}
		}

		[HiddenForDataBinding, Browsable(false)]
		public System.Int16 SteuercodeValue
		{
			get {return GetInt16(SteuercodeFieldID);}
		}

		public System.Decimal? Steuerbetrag
		{
			get {return GetNullableDecimal(SteuerbetragFieldID);}
			set {this[SteuerbetragFieldID] = value;}
		}

		[HiddenForDataBinding, Browsable(false)]
		public System.Decimal SteuerbetragValue
		{
			get {return GetDecimal(SteuerbetragFieldID);}
		}

		public System.Boolean IstErledigt
		{
			// Any nonzero stored value reads as true, so both -1 and 1 give true.
			get {return Convert.ToBoolean(GetInt16(IstErledigtFieldID));}
			set
			{
				// True is written as -1 and false as 0. Readers that test for 1 will not see rows
				// written here as true.
				if (value)
					this[IstErledigtFieldID] = (System.Int16)(-1);
				else
					this[IstErledigtFieldID] = (System.Int16)0;
			}
		}

		public System.Decimal? GGBerechnet
		{
			get {return GetNullableDecimal(GGBerechnetFieldID);}
			set {this[GGBerechnetFieldID] = value;}
		}

		[HiddenForDataBinding, Browsable(false)]
		public System.Decimal GGBerechnetValue
		{
			get {return GetDecimal(GGBerechnetFieldID);}
		}

		/// <summary>
		/// Same -1/0 storage rule as IstErledigt.
		/// </summary>
		public System.Boolean GGErfuelltProjekt
		{
			get {return Convert.ToBoolean(GetInt16(GGErfuelltProjektFieldID));}
			set
			{
				if (value)
					this[GGErfuelltProjektFieldID] = (System.Int16)(-1);
				else
					this[GGErfuelltProjektFieldID] = (System.Int16)0;
			}
		}

		public System.Int16? SCKennzeichen
		{
			get {return GetNullableInt16(SCKennzeichenFieldID);}
			set {this[SCKennzeichenFieldID] = value;}
		}

		[HiddenForDataBinding, Browsable(false)]
		public System.Int16 SCKennzeichenValue
		{
			get {return GetInt16(SCKennzeichenFieldID);}
		}

		/// <summary>
		/// Same -1/0 storage rule as IstErledigt.
		/// </summary>
		public System.Boolean ReverseCharge
		{
			get {return Convert.ToBoolean(GetInt16(ReverseChargeFieldID));}
			set
			{
				if (value)
					this[ReverseChargeFieldID] = (System.Int16)(-1);
				else
					this[ReverseChargeFieldID] = (System.Int16)0;
			}
		}

		public System.Int16? Besteuerungsart
		{
			get {return GetNullableInt16(BesteuerungsartFieldID);}
			set {this[BesteuerungsartFieldID] = value;}
		}

		[HiddenForDataBinding, Browsable(false)]
		public System.Int16 BesteuerungsartValue
		{
			get {return GetInt16(BesteuerungsartFieldID);}
		}

		/// <summary>
		/// Same -1/0 storage rule as IstErledigt.
		/// </summary>
		public System.Boolean IstSkontierfaehig
		{
			get {return Convert.ToBoolean(GetInt16(IstSkontierfaehigFieldID));}
			set
			{
				if (value)
					this[IstSkontierfaehigFieldID] = (System.Int16)(-1);
				else
					this[IstSkontierfaehigFieldID] = (System.Int16)0;
			}
		}

		/// <summary>
		/// Hidden from binding because raw bytes mean nothing in a grid.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.Byte[] Timestamp
		{
			get {return GetBytes(TimestampFieldID);}
			set {this[TimestampFieldID] = value;}
		}
		
		#endregion
		#region Define database schema
		
		/// <summary>
		/// Gets the type of the data model instance managing the business data.
		/// </summary>
		/// <returns>Returns the type of the data model.</returns>
		/// <remarks>The returned type is identical to the type of the class defining database schema.</remarks>
		public override Type EntityType
		{
			// Tells the adapter which schema class describes this row.
			get { return typeof(PJBelegeZuschlaegeItem); }
		}
		
		#endregion
		#region Static Methods
		
		/// <summary>
		/// Creates a PJBelegeZuschlaegeItem that uses the database adapter supplied.
		/// </summary>
		/// <remarks>Use this method to create a PJBelegeZuschlaegeItem.</remarks>
		public static PJBelegeZuschlaegeItem Create(Renlarex.OfficeLine.Data.IEntityAdapter adapter, System.Int32 belID, System.Int32 zuschlagID, System.Int32 vorPosID, System.Int32 steuerperiode, System.Int32 erfassungstyp, System.Int16 mandant)
		{
			// Builds an in-memory item with only its key set. Nothing is written to the database
			// here.
			PJBelegeZuschlaegeItem instance = new PJBelegeZuschlaegeItem(belID, zuschlagID, vorPosID, steuerperiode, erfassungstyp, mandant );
			// The adapter must be attached so that later save or load calls on the instance know
			// which database to use.
			instance.Adapter = adapter;
			return instance;
		}
		
		
		/// <summary>
		/// Fetches a PJBelegeZuschlaegeItem from the underlying database using the Data.EntityAdapterBaseBase supplied.
		/// </summary>
		/// <param name="adapter">The Data.EntityAdapterBaseBase instance to delegate the loading of the data to.</param>
		/// <param name="belID">The belID value for the primary key column in the database.</param>
		/// <param name="zuschlagID">The zuschlagID value for the primary key column in the database.</param>
		/// <param name="vorPosID">The vorPosID value for the primary key column in the database.</param>
		/// <param name="steuerperiode">The steuerperiode value for the primary key column in the database.</param>
		/// <param name="erfassungstyp">The erfassungstyp value for the primary key column in the database.</param>
		/// <param name="mandant">The mandant value for the primary key column in the database.</param>
		/// <returns>A PJBelegeZuschlaegeItem instance containing the retrieved business values.</returns>
		/// <remarks>Use this method to create and initialize a new PJBelegeZuschlaegeItem instance based on data fetched from an underlying database.</remarks>
		public static PJBelegeZuschlaegeItem Fetch(IEntityAdapter adapter, System.Int32 belID, System.Int32 zuschlagID, System.Int32 vorPosID, System.Int32 steuerperiode, System.Int32 erfassungstyp, System.Int16 mandant)
		{
			// Convenience overload that reads with uncommittedSnapshot set to false.
			return Fetch(adapter, belID, zuschlagID, vorPosID, steuerperiode, erfassungstyp, mandant, false);
		}
		
		
		/// <summary>
		/// Fetches a PJBelegeZuschlaegeItem from the underlying database using the Data.EntityAdapterBaseBase supplied.
		/// </summary>
		/// <param name="adapter">The Data.EntityAdapterBaseBase instance to delegate the loading of the data to.</param>
		/// <param name="belID">The belID value for the primary key column in the database.</param>
		/// <param name="zuschlagID">The zuschlagID value for the primary key column in the database.</param>
		/// <param name="vorPosID">The vorPosID value for the primary key column in the database.</param>
		/// <param name="steuerperiode">The steuerperiode value for the primary key column in the database.</param>
		/// <param name="erfassungstyp">The erfassungstyp value for the primary key column in the database.</param>
		/// <param name="mandant">The mandant value for the primary key column in the database.</param>
		/// <param name="uncommittedSnapshot">A boolean indicating whether the query should AND-select against an UncommittedSnapshot database transaction isolation level or not.</param>
		/// <returns>A PJBelegeZuschlaegeItem instance containing the retrieved business values.</returns>
		/// <remarks>Use this method to create and initialize a new PJBelegeZuschlaegeItem instance based on data fetched from an underlying database.</remarks>
		public static PJBelegeZuschlaegeItem Fetch(IEntityAdapter adapter, System.Int32 belID, System.Int32 zuschlagID, System.Int32 vorPosID, System.Int32 steuerperiode, System.Int32 erfassungstyp, System.Int16 mandant, bool uncommittedSnapshot)
		{
			// Every key column becomes an equality clause, so at most one row can match.
			QueryParameterList param = new QueryParameterList();
			param.UncommittedSnapshot = uncommittedSnapshot;
			param.AddClauseParameter(BelIDFieldID, belID);
			param.AddClauseParameter(ZuschlagIDFieldID, zuschlagID);
			param.AddClauseParameter(VorPosIDFieldID, vorPosID);
			param.AddClauseParameter(SteuerperiodeFieldID, steuerperiode);
			param.AddClauseParameter(ErfassungstypFieldID, erfassungstyp);
			param.AddClauseParameter(MandantFieldID, mandant);
			
			return PJBelegeZuschlaegeItem.Fetch(adapter, param);
		}
		
		/// <summary>
		/// Fetches a PJBelegeZuschlaegeItem from the underlying database using the Data.EntityAdapterBaseBase supplied.
		/// </summary>
		/// <param name="adapter">The Data.EntityAdapterBaseBase instance to delegate the loading of the data to.</param>
		/// <param name="parameters">The Data.QueryParameterList to use when querying the underlying database.</param>
		/// <returns>A PJBelegeZuschlaegeItem instance containing the retrieved business values.</returns>
		/// <remarks>Use this method to create and initialize a new PJBelegeZuschlaegeItem instance based on data fetched from an underlying database.</remarks>
		public static PJBelegeZuschlaegeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Shared entry point for all single-item loads of this type.
			return adapter.Fetch<PJBelegeZuschlaegeItem>(parameters);
		}
		
		
		
		
		/// <summary>
		/// Deletes a PJBelegeZuschlaegeItem from the underlying database using the Data.EntityAdapterBaseBase supplied.
		/// </summary>
		/// <param name="adapter">The Data.EntityAdapterBaseBase instance to delegate the loading of the data to.</param>
		/// <param name="belID">The belID value for the primary key column in the database.</param>
		/// <param name="zuschlagID">The zuschlagID value for the primary key column in the database.</param>
		/// <param name="vorPosID">The vorPosID value for the primary key column in the database.</param>
		/// <param name="steuerperiode">The steuerperiode value for the primary key column in the database.</param>
		/// <param name="erfassungstyp">The erfassungstyp value for the primary key column in the database.</param>
		/// <param name="mandant">The mandant value for the primary key column in the database.</param>
		/// <returns>True if the instance is deleted successfully.
		/// If the instance is fetched in a transaction, this will return true even if the transaction is then rolled back.</returns>
		/// <remarks>Use this method to delete a PJBelegeZuschlaegeItem item from an underlying database.</remarks>
		public static bool Delete(IEntityAdapter adapter, System.Int32 belID, System.Int32 zuschlagID, System.Int32 vorPosID, System.Int32 steuerperiode, System.Int32 erfassungstyp, System.Int16 mandant)
		{
			// A bare instance carrying only the key is enough. The delete goes by key, and the
			// other columns are not loaded first.
			PJBelegeZuschlaegeItem instance = new PJBelegeZuschlaegeItem( belID, zuschlagID, vorPosID, steuerperiode, erfassungstyp, mandant );
			// Only the success flag is returned. Callers get no details of why a delete did not
			// succeed.
			return adapter.TryDelete(instance).IsSucceeded;
		}
		#endregion
		#region Child Relations
		
		/// <summary>
		/// Empty because this table has no child relations to keep in step.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
		#region Parent Relations
		
		#endregion
	}
}
