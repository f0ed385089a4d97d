namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.ComponentModel;

	using Renlarex.Core;

	using Renlarex.OfficeLine.Data;


	/// <summary>
	/// <para>Represents a row in the temp_ppsEKBelegeMatBeigestellt table.</para>
	/// <para>This is a serializable type.</para>
	/// </summary>
	[Serializable()]
	public class TempPpsEKBelegeMatBeigestelltItem : EntityItem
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
		/// The field name of the BelID column in the EntityAdapter.
		/// </summary>
		public const string BelIDFieldID = "BelID";

		/// <summary>
		/// The field name of the BelPosID column in the EntityAdapter.
		/// </summary>
		public const string BelPosIDFieldID = "BelPosID";

		/// <summary>
		/// The field name of the VorPosID column in the EntityAdapter.
		/// </summary>
		public const string VorPosIDFieldID = "VorPosID";

		/// <summary>
		/// The field name of the BelIDFa column in the EntityAdapter.
		/// </summary>
		public const string BelIDFaFieldID = "BelIDFa";

		/// <summary>
		/// The field name of the BelPosIDFa column in the EntityAdapter.
		/// </summary>
		public const string BelPosIDFaFieldID = "BelPosIDFa";

		/// <summary>
		/// The field name of the BelIDFaVerursacher column in the EntityAdapter.
		/// </summary>
		public const string BelIDFaVerursacherFieldID = "BelIDFaVerursacher";

		/// <summary>
		/// The field name of the BelPosIDFaVerursacher column in the EntityAdapter.
		/// </summary>
		public const string BelPosIDFaVerursacherFieldID = "BelPosIDFaVerursacher";

		/// <summary>
		/// The field name of the Artikelnummer column in the EntityAdapter.
		/// </summary>
		public const string ArtikelnummerFieldID = "Artikelnummer";

		/// <summary>
		/// The field name of the Menge column in the EntityAdapter.
		/// </summary>
		public const string MengeFieldID = "Menge";

		/// <summary>
		/// The field name of the Mengeneinheit column in the EntityAdapter.
		/// </summary>
		public const string MengeneinheitFieldID = "Mengeneinheit";

		/// <summary>
		/// The field name of the RueckmeldungID column in the EntityAdapter.
		/// </summary>
		public const string RueckmeldungIDFieldID = "RueckmeldungID";

		/// <summary>
		/// The field name of the Timestamp column in the EntityAdapter.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
#endregion




		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsEKBelegeMatBeigestelltItem" />
		/// class.
		/// </summary>
		public TempPpsEKBelegeMatBeigestelltItem() 
			: base()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsEKBelegeMatBeigestelltItem" />
		/// class.
		/// </summary>
		public TempPpsEKBelegeMatBeigestelltItem(System.Int32 connID, System.Int16 mandant, System.Int32 belID, System.Int32 belPosID, System.Int32 vorPosID, System.Int32 belIDFa, System.Int32 belPosIDFa, System.Int32 belIDFaVerursacher, System.Int32 belPosIDFaVerursacher, System.String artikelnummer) 
			: base()
		{
			// These ten values form the key used by Fetch, Delete and FindItem, including the
			// article number string.
			this.ConnID = connID;
			this.Mandant = mandant;
			this.BelID = belID;
			this.BelPosID = belPosID;
			this.VorPosID = vorPosID;
			this.BelIDFa = belIDFa;
			this.BelPosIDFa = belPosIDFa;
			this.BelIDFaVerursacher = belIDFaVerursacher;
			this.BelPosIDFaVerursacher = belPosIDFaVerursacher;
			this.Artikelnummer = artikelnummer;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsEKBelegeMatBeigestelltItem" />
		/// class.
		/// </summary>
		/// <param name="source">The source item used for cloning values.</param>
		public TempPpsEKBelegeMatBeigestelltItem(TempPpsEKBelegeMatBeigestelltItem source) 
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
		/// Gets or sets the BelID column value.
		/// </summary>
		/// <value>
		/// <para>Value of type <c>System.Int32</c>.</para>
		/// </value>
		public System.Int32 BelID
		{
			get
			{
				return base.GetInt32(BelIDFieldID);
			}
			set
			{
				base[BelIDFieldID] = value;
			}
		}
      
      
		/// <summary>
		/// Gets or sets the BelPosID column value.
		/// </summary>
		/// <value>
		/// <para>Value of type <c>System.Int32</c>.</para>
		/// </value>
		public System.Int32 BelPosID
		{
			get
			{
				return base.GetInt32(BelPosIDFieldID);
			}
			set
			{
				base[BelPosIDFieldID] = value;
			}
		}
      
      
		/// <summary>
		/// Gets or sets the VorPosID column value.
		/// </summary>
		/// <value>
		/// <para>Value of type <c>System.Int32</c>.</para>
		/// </value>
		public System.Int32 VorPosID
		{
			get
			{
				return base.GetInt32(VorPosIDFieldID);
			}
			set
			{
				base[VorPosIDFieldID] = value;
			}
		}
      
      
		/// <summary>
		/// Gets or sets the BelIDFa column value.
		/// </summary>
		/// <value>
		/// <para>Value of type <c>System.Int32</c>.</para>
		/// </value>
		public System.Int32 BelIDFa
		{
			get
			{
				return base.GetInt32(BelIDFaFieldID);
			}
			set
			{
				base[BelIDFaFieldID] = value;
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
		/// Gets or sets the BelIDFaVerursacher column value.
		/// </summary>
		/// <value>
		/// <para>Value of type <c>System.Int32</c>.</para>
		/// </value>
		public System.Int32 BelIDFaVerursacher
		{
			get
			{
				return base.GetInt32(BelIDFaVerursacherFieldID);
			}
			set
			{
				base[BelIDFaVerursacherFieldID] = value;
			}
		}
      
      
		/// <summary>
		/// Gets or sets the BelPosIDFaVerursacher column value.
		/// </summary>
		/// <value>
		/// <para>Value of type <c>System.Int32</c>.</para>
		/// </value>
		public System.Int32 BelPosIDFaVerursacher
		{
			get
			{
				return base.GetInt32(BelPosIDFaVerursacherFieldID);
			}
			set
			{
				base[BelPosIDFaVerursacherFieldID] = value;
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
		/// Gets or sets the Menge column value.
		/// </summary>
		/// <value>
		/// <para>Value of type <c>System.Decimal</c>.</para>
		/// </value>
		public System.Decimal? Menge
		{
			get
			{
				// Null means no quantity is recorded, which differs from zero.
				return base.GetNullableDecimal(MengeFieldID);
			}
			set
			{
				base[MengeFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.Decimal MengeValue
		{
			get
			{
				// Plain decimal view of Menge; it cannot report a missing value.
				return base.GetDecimal(MengeFieldID);
			}
		}
      
      
		/// <summary>
		/// Gets or sets the Mengeneinheit column value.
		/// </summary>
		/// <value>
		/// <para>Value of type <c>System.String</c>.</para>
		/// </value>
		public System.String Mengeneinheit
		{
			get
			{
				// Read through the nullable string accessor, so an unset unit can be told apart
				// from a set value.
				return base.GetNullableString(MengeneinheitFieldID);
			}
			set
			{
				base[MengeneinheitFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.String MengeneinheitValue
		{
			get
			{
				// Same column read through the plain string accessor; hidden from data binding.
				return base.GetString(MengeneinheitFieldID);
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
				// Null when the row is not linked to a feedback record.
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
				// Plain Int32 view of RueckmeldungID; it cannot report a missing value.
				return base.GetInt32(RueckmeldungIDFieldID);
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
				return typeof(TempPpsEKBelegeMatBeigestelltItem);
			}
		}

		/// <summary>
		/// Creates an entity item conforming to the specified parameters.
		/// </summary>
		/// <param name="adapter">Adapter for the data manipulation.</param>
		/// <param name="connID"></param>
		/// <param name="mandant"></param>
		/// <param name="belID"></param>
		/// <param name="belPosID"></param>
		/// <param name="vorPosID"></param>
		/// <param name="belIDFa"></param>
		/// <param name="belPosIDFa"></param>
		/// <param name="belIDFaVerursacher"></param>
		/// <param name="belPosIDFaVerursacher"></param>
		/// <param name="artikelnummer"></param>
		public static TempPpsEKBelegeMatBeigestelltItem Create(IEntityAdapter adapter, System.Int32 connID, System.Int16 mandant, System.Int32 belID, System.Int32 belPosID, System.Int32 vorPosID, System.Int32 belIDFa, System.Int32 belPosIDFa, System.Int32 belIDFaVerursacher, System.Int32 belPosIDFaVerursacher, System.String artikelnummer) 
		{
			// Only builds the item with its key and adapter; the caller must save it for a row to
			// exist.
			return new TempPpsEKBelegeMatBeigestelltItem(connID, mandant, belID, belPosID, vorPosID, belIDFa, belPosIDFa, belIDFaVerursacher, belPosIDFaVerursacher, artikelnummer) { Adapter = adapter };
		}
		
		/// <summary>
		/// Fetches the entity conforming to the specified parameters.
		/// </summary>
		/// <param name="adapter">Adapter for the data retrieval.</param>
		/// <param name="connID"></param>
		/// <param name="mandant"></param>
		/// <param name="belID"></param>
		/// <param name="belPosID"></param>
		/// <param name="vorPosID"></param>
		/// <param name="belIDFa"></param>
		/// <param name="belPosIDFa"></param>
		/// <param name="belIDFaVerursacher"></param>
		/// <param name="belPosIDFaVerursacher"></param>
		/// <param name="artikelnummer"></param>
		public static TempPpsEKBelegeMatBeigestelltItem Fetch(IEntityAdapter adapter, System.Int32 connID, System.Int16 mandant, System.Int32 belID, System.Int32 belPosID, System.Int32 vorPosID, System.Int32 belIDFa, System.Int32 belPosIDFa, System.Int32 belIDFaVerursacher, System.Int32 belPosIDFaVerursacher, System.String artikelnummer)
		{
			// Defaults to committed data only.
			return Fetch(adapter, connID, mandant, belID, belPosID, vorPosID, belIDFa, belPosIDFa, belIDFaVerursacher, belPosIDFaVerursacher, artikelnummer, false);
		}
		
		/// <summary>
		/// Fetches the entity conforming to the specified parameters.
		/// </summary>
		/// <param name="adapter">Adapter for the data retrieval.</param>
		/// <param name="connID"></param>
		/// <param name="mandant"></param>
		/// <param name="belID"></param>
		/// <param name="belPosID"></param>
		/// <param name="vorPosID"></param>
		/// <param name="belIDFa"></param>
		/// <param name="belPosIDFa"></param>
		/// <param name="belIDFaVerursacher"></param>
		/// <param name="belPosIDFaVerursacher"></param>
		/// <param name="artikelnummer"></param>
		/// <param name="uncommittedSnapshot">Allows the return of non-committed data for a snapshot of the current data.</param>
		public static TempPpsEKBelegeMatBeigestelltItem Fetch(IEntityAdapter adapter, System.Int32 connID, System.Int16 mandant, System.Int32 belID, System.Int32 belPosID, System.Int32 vorPosID, System.Int32 belIDFa, System.Int32 belPosIDFa, System.Int32 belIDFaVerursacher, System.Int32 belPosIDFaVerursacher, System.String artikelnummer, Boolean uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// All ten key columns are added as clauses, so each one, including the article number,
			// must match for a row to be found.
			parameters.AddClauseParameter(ConnIDFieldID, connID);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(BelIDFieldID, belID);
			parameters.AddClauseParameter(BelPosIDFieldID, belPosID);
			parameters.AddClauseParameter(VorPosIDFieldID, vorPosID);
			parameters.AddClauseParameter(BelIDFaFieldID, belIDFa);
			parameters.AddClauseParameter(BelPosIDFaFieldID, belPosIDFa);
			parameters.AddClauseParameter(BelIDFaVerursacherFieldID, belIDFaVerursacher);
			parameters.AddClauseParameter(BelPosIDFaVerursacherFieldID, belPosIDFaVerursacher);
			parameters.AddClauseParameter(ArtikelnummerFieldID, artikelnummer);
			
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Fetches the entity conforming to the specified parameters.
		/// </summary>
		/// <param name="adapter">Adapter for the data retrieval.</param>
		/// <param name="parameters">Query parameters.</param>
		public static TempPpsEKBelegeMatBeigestelltItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsEKBelegeMatBeigestelltItem>(parameters);
		}
		
		/// <summary>
		/// Deletes an entity conforming to the specified parameters.
		/// </summary>
		/// <param name="adapter">Adapter for the data manipulation.</param>
		/// <param name="connID"></param>
		/// <param name="mandant"></param>
		/// <param name="belID"></param>
		/// <param name="belPosID"></param>
		/// <param name="vorPosID"></param>
		/// <param name="belIDFa"></param>
		/// <param name="belPosIDFa"></param>
		/// <param name="belIDFaVerursacher"></param>
		/// <param name="belPosIDFaVerursacher"></param>
		/// <param name="artikelnummer"></param>
		public static Boolean Delete(IEntityAdapter adapter, System.Int32 connID, System.Int16 mandant, System.Int32 belID, System.Int32 belPosID, System.Int32 vorPosID, System.Int32 belIDFa, System.Int32 belPosIDFa, System.Int32 belIDFaVerursacher, System.Int32 belPosIDFaVerursacher, System.String artikelnummer)
		{
			// A bare item holding only the key is enough for deletion.
			TempPpsEKBelegeMatBeigestelltItem entity = new TempPpsEKBelegeMatBeigestelltItem(connID, mandant, belID, belPosID, vorPosID, belIDFa, belPosIDFa, belIDFaVerursacher, belPosIDFaVerursacher, artikelnummer);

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
