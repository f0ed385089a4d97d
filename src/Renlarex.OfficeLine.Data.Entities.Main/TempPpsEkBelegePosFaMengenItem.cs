namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.ComponentModel;

	using Renlarex.Core;

	using Renlarex.OfficeLine.Data;


	/// <summary>
	/// <para>Represents a row in the temp_ppsEkBelege_PosFaMengen table.</para>
	/// <para>This is a serializable type.</para>
	/// </summary>
	[Serializable()]
	public class TempPpsEkBelegePosFaMengenItem : EntityItem
	{
#region Field Identifiers
		/// <summary>
		/// The field name of the ConnID column in the EntityAdapter.
		/// </summary>
		public const string ConnIDFieldID = "ConnID";

		/// <summary>
		/// The field name of the Mandant column in the EntityAdapter.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// The field name of the Artikelnummer column in the EntityAdapter.
		/// </summary>
		public const string ArtikelnummerFieldID = "Artikelnummer";

		/// <summary>
		/// The field name of the BelPosIDFa column in the EntityAdapter.
		/// </summary>
		public const string BelPosIDFaFieldID = "BelPosIDFa";

		/// <summary>
		/// The field name of the BelIDFa column in the EntityAdapter.
		/// </summary>
		public const string BelIDFaFieldID = "BelIDFa";

		/// <summary>
		/// The field name of the BelID column in the EntityAdapter.
		/// </summary>
		public const string BelIDFieldID = "BelID";

		/// <summary>
		/// The field name of the BelPosID column in the EntityAdapter.
		/// </summary>
		public const string BelPosIDFieldID = "BelPosID";

		/// <summary>
		/// The field name of the Projekt column in the EntityAdapter.
		/// </summary>
		public const string ProjektFieldID = "Projekt";

		/// <summary>
		/// The field name of the RueckmeldungID column in the EntityAdapter.
		/// </summary>
		public const string RueckmeldungIDFieldID = "RueckmeldungID";

		/// <summary>
		/// The field name of the MengeBedarf column in the EntityAdapter.
		/// </summary>
		public const string MengeBedarfFieldID = "MengeBedarf";

		/// <summary>
		/// The field name of the MengeBuchen column in the EntityAdapter.
		/// </summary>
		public const string MengeBuchenFieldID = "MengeBuchen";

		/// <summary>
		/// The field name of the Liefertermin column in the EntityAdapter.
		/// </summary>
		public const string LieferterminFieldID = "Liefertermin";

		/// <summary>
		/// The field name of the Timestamp column in the EntityAdapter.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
#endregion




		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsEkBelegePosFaMengenItem" />
		/// class.
		/// </summary>
		public TempPpsEkBelegePosFaMengenItem() 
			: base()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsEkBelegePosFaMengenItem" />
		/// class.
		/// </summary>
		public TempPpsEkBelegePosFaMengenItem(System.Int32 connID, System.Int16 mandant, System.String artikelnummer, System.Int32 belPosIDFa) 
			: base()
		{
			// ConnID, Mandant, Artikelnummer and BelPosIDFa form the key; the order-related IDs
			// below are nullable and are not part of it.
			this.ConnID = connID;
			this.Mandant = mandant;
			this.Artikelnummer = artikelnummer;
			this.BelPosIDFa = belPosIDFa;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsEkBelegePosFaMengenItem" />
		/// class.
		/// </summary>
		/// <param name="source">The source item used for cloning values.</param>
		public TempPpsEkBelegePosFaMengenItem(TempPpsEkBelegePosFaMengenItem source) 
			: base()
		{
			// Copies values from source into this new instance.
			this.Clone(source);
		}

      
		/// <summary>
		/// Gets or sets the ConnID column value.
		/// </summary>
		/// <value>
		/// <para>Value of type <c>System.Int32</c>.</para>
		/// </value>
		public System.Int32 ConnID
		{
			get
			{
				return base.GetInt32(ConnIDFieldID);
			}
			set
			{
				base[ConnIDFieldID] = value;
			}
		}
      
      
		/// <summary>
		/// Gets or sets the Mandant column value.
		/// </summary>
		/// <value>
		/// <para>Value of type <c>System.Int16</c>.</para>
		/// </value>
		public System.Int16 Mandant
		{
			get
			{
				return base.GetInt16(MandantFieldID);
			}
			set
			{
				base[MandantFieldID] = value;
			}
		}
      
      
		/// <summary>
		/// Gets or sets the Artikelnummer column value.
		/// </summary>
		/// <value>
		/// <para>Value of type <c>System.String</c>.</para>
		/// </value>
		public System.String Artikelnummer
		{
			get
			{
				return base.GetString(ArtikelnummerFieldID);
			}
			set
			{
				base[ArtikelnummerFieldID] = value;
			}
		}
      
      
		/// <summary>
		/// Gets or sets the BelPosIDFa column value.
		/// </summary>
		/// <value>
		/// <para>Value of type <c>System.Int32</c>.</para>
		/// </value>
		public System.Int32 BelPosIDFa
		{
			get
			{
				return base.GetInt32(BelPosIDFaFieldID);
			}
			set
			{
				base[BelPosIDFaFieldID] = value;
			}
		}
      
      
		/// <summary>
		/// Gets or sets the BelIDFa column value.
		/// </summary>
		/// <value>
		/// <para>Value of type <c>System.Int32</c>.</para>
		/// </value>
		public System.Int32? BelIDFa
		{
			get
			{
				// Null when the row has no order link; use BelIDFaValue only where a value is
				// known to exist.
				return base.GetNullableInt32(BelIDFaFieldID);
			}
			set
			{
				base[BelIDFaFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.Int32 BelIDFaValue
		{
			get
			{
				return base.GetInt32(BelIDFaFieldID);
			}
		}
      
      
		/// <summary>
		/// Gets or sets the BelID column value.
		/// </summary>
		/// <value>
		/// <para>Value of type <c>System.Int32</c>.</para>
		/// </value>
		public System.Int32? BelID
		{
			get
			{
				// Nullable, so a row may exist without a document reference.
				return base.GetNullableInt32(BelIDFieldID);
			}
			set
			{
				base[BelIDFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.Int32 BelIDValue
		{
			get
			{
				return base.GetInt32(BelIDFieldID);
			}
		}
      
      
		/// <summary>
		/// Gets or sets the BelPosID column value.
		/// </summary>
		/// <value>
		/// <para>Value of type <c>System.Int32</c>.</para>
		/// </value>
		public System.Int32? BelPosID
		{
			get
			{
				return base.GetNullableInt32(BelPosIDFieldID);
			}
			set
			{
				base[BelPosIDFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.Int32 BelPosIDValue
		{
			get
			{
				return base.GetInt32(BelPosIDFieldID);
			}
		}
      
      
		/// <summary>
		/// Gets or sets the Projekt column value.
		/// </summary>
		/// <value>
		/// <para>Value of type <c>System.String</c>.</para>
		/// </value>
		public System.String Projekt
		{
			get
			{
				// Read through the nullable string accessor, so an unset project can be told apart
				// from a set value.
				return base.GetNullableString(ProjektFieldID);
			}
			set
			{
				base[ProjektFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.String ProjektValue
		{
			get
			{
				return base.GetString(ProjektFieldID);
			}
		}
      
      
		/// <summary>
		/// Gets or sets the RueckmeldungID column value.
		/// </summary>
		/// <value>
		/// <para>Value of type <c>System.Int32</c>.</para>
		/// </value>
		public System.Int32? RueckmeldungID
		{
			get
			{
				return base.GetNullableInt32(RueckmeldungIDFieldID);
			}
			set
			{
				base[RueckmeldungIDFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.Int32 RueckmeldungIDValue
		{
			get
			{
				return base.GetInt32(RueckmeldungIDFieldID);
			}
		}
      
      
		/// <summary>
		/// Gets or sets the MengeBedarf column value.
		/// </summary>
		/// <value>
		/// <para>Value of type <c>System.Decimal</c>.</para>
		/// </value>
		public System.Decimal? MengeBedarf
		{
			get
			{
				// Demand and booking quantities are kept apart; null in either means no value has
				// been recorded.
				return base.GetNullableDecimal(MengeBedarfFieldID);
			}
			set
			{
				base[MengeBedarfFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.Decimal MengeBedarfValue
		{
			get
			{
				// Plain decimal view of MengeBedarf; it cannot report a missing value.
				return base.GetDecimal(MengeBedarfFieldID);
			}
		}
      
      
		/// <summary>
		/// Gets or sets the MengeBuchen column value.
		/// </summary>
		/// <value>
		/// <para>Value of type <c>System.Decimal</c>.</para>
		/// </value>
		public System.Decimal? MengeBuchen
		{
			get
			{
				// Null means nothing is recorded for booking, which differs from zero.
				return base.GetNullableDecimal(MengeBuchenFieldID);
			}
			set
			{
				base[MengeBuchenFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.Decimal MengeBuchenValue
		{
			get
			{
				return base.GetDecimal(MengeBuchenFieldID);
			}
		}
      
      
		/// <summary>
		/// Gets or sets the Liefertermin column value.
		/// </summary>
		/// <value>
		/// <para>Value of type <c>System.DateTime</c>.</para>
		/// </value>
		public System.DateTime? Liefertermin
		{
			get
			{
				// Null when no delivery date is known.
				return base.GetNullableDateTime(LieferterminFieldID);
			}
			set
			{
				base[LieferterminFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.DateTime LieferterminValue
		{
			get
			{
				// Plain DateTime view of Liefertermin; it cannot report a missing date.
				return base.GetDateTime(LieferterminFieldID);
			}
		}
      
      
		/// <summary>
		/// Gets or sets the Timestamp column value.
		/// </summary>
		/// <value>
		/// <para>Value of type <c>System.Byte[]</c>.</para>
		/// </value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.Byte[] Timestamp
		{
			get
			{
				return base.GetBytes(TimestampFieldID);
			}
			set
			{
				base[TimestampFieldID] = value;
			}
		}
		#region Type-Specific

		/// <summary>
		/// Gets the type of the entity item.
		/// </summary>
		/// <value>
		/// <para>This member overrides <see cref="EntityItem.EntityType"/>.</para>
		/// </value>
		public override Type EntityType
		{
			get
			{
				return typeof(TempPpsEkBelegePosFaMengenItem);
			}
		}

		/// <summary>
		/// Creates an entity item conforming to the specified parameters.
		/// </summary>
		/// <param name="adapter">Adapter for the data manipulation.</param>
		/// <param name="connID"></param>
		/// <param name="mandant"></param>
		/// <param name="artikelnummer"></param>
		/// <param name="belPosIDFa"></param>
		public static TempPpsEkBelegePosFaMengenItem Create(IEntityAdapter adapter, System.Int32 connID, System.Int16 mandant, System.String artikelnummer, System.Int32 belPosIDFa) 
		{
			// Only builds the item with its key and adapter; nothing is stored until it is saved.
			return new TempPpsEkBelegePosFaMengenItem(connID, mandant, artikelnummer, belPosIDFa) { Adapter = adapter };
		}
		
		/// <summary>
		/// Fetches the entity conforming to the specified parameters.
		/// </summary>
		/// <param name="adapter">Adapter for the data retrieval.</param>
		/// <param name="connID"></param>
		/// <param name="mandant"></param>
		/// <param name="artikelnummer"></param>
		/// <param name="belPosIDFa"></param>
		public static TempPpsEkBelegePosFaMengenItem Fetch(IEntityAdapter adapter, System.Int32 connID, System.Int16 mandant, System.String artikelnummer, System.Int32 belPosIDFa)
		{
			// Defaults to committed data only.
			return Fetch(adapter, connID, mandant, artikelnummer, belPosIDFa, false);
		}
		
		/// <summary>
		/// Fetches the entity conforming to the specified parameters.
		/// </summary>
		/// <param name="adapter">Adapter for the data retrieval.</param>
		/// <param name="connID"></param>
		/// <param name="mandant"></param>
		/// <param name="artikelnummer"></param>
		/// <param name="belPosIDFa"></param>
		/// <param name="uncommittedSnapshot">Allows the return of non-committed data for a snapshot of the current data.</param>
		public static TempPpsEkBelegePosFaMengenItem Fetch(IEntityAdapter adapter, System.Int32 connID, System.Int16 mandant, System.String artikelnummer, System.Int32 belPosIDFa, Boolean uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// The four key columns are added as clauses; the nullable order fields are not used to
			// select the row.
			parameters.AddClauseParameter(ConnIDFieldID, connID);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(ArtikelnummerFieldID, artikelnummer);
			parameters.AddClauseParameter(BelPosIDFaFieldID, belPosIDFa);
			
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Fetches the entity conforming to the specified parameters.
		/// </summary>
		/// <param name="adapter">Adapter for the data retrieval.</param>
		/// <param name="parameters">Query parameters.</param>
		public static TempPpsEkBelegePosFaMengenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsEkBelegePosFaMengenItem>(parameters);
		}
		
		/// <summary>
		/// Deletes an entity conforming to the specified parameters.
		/// </summary>
		/// <param name="adapter">Adapter for the data manipulation.</param>
		/// <param name="connID"></param>
		/// <param name="mandant"></param>
		/// <param name="artikelnummer"></param>
		/// <param name="belPosIDFa"></param>
		public static Boolean Delete(IEntityAdapter adapter, System.Int32 connID, System.Int16 mandant, System.String artikelnummer, System.Int32 belPosIDFa)
		{
			// A bare item holding only the four key values is enough for deletion.
			TempPpsEkBelegePosFaMengenItem entity = new TempPpsEkBelegePosFaMengenItem(connID, mandant, artikelnummer, belPosIDFa);

			// Returns false instead of throwing when the delete does not succeed.
			return adapter.TryDelete(entity).IsSucceeded;
		}
		
		/// <summary>
		/// Updates constrained data columns on a child entity.
		/// </summary>
		/// <param name="childEntity">An entity that contains this as its parent.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	#endregion
	}
}
