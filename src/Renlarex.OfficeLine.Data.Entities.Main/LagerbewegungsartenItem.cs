using System;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents the entity object 'LagerbewegungsartenItem'.
	/// </summary>
	[Serializable]
	public class LagerbewegungsartenItem : EntityItem
	{
		#region Public Constants

		/// <summary>
		/// Defines the name of the 'Bewegungsart' field.
		/// </summary>
		public const String BewegungsartFieldID = "Bewegungsart";
		/// <summary>
		/// Defines the name of the 'Bezeichnung' field.
		/// </summary>
		public const String BezeichnungFieldID = "Bezeichnung";
		/// <summary>
		/// Defines the name of the 'Standardtext' field.
		/// </summary>
		public const String StandardtextFieldID = "Standardtext";
		/// <summary>
		/// Defines the name of the 'IstManuell' field.
		/// </summary>
		public const String IstManuellFieldID = "IstManuell";
		/// <summary>
		/// Defines the name of the 'Bestandswirkung' field.
		/// </summary>
		public const String BestandswirkungFieldID = "Bestandswirkung";
		/// <summary>
		/// Defines the name of the 'Schwebt' field.
		/// </summary>
		public const String SchwebtFieldID = "Schwebt";
		/// <summary>
		/// Defines the name of the 'IstInventur' field.
		/// </summary>
		public const String IstInventurFieldID = "IstInventur";
		/// <summary>
		/// Defines the name of the 'IstIFAuftrag' field.
		/// </summary>
		public const String IstIFAuftragFieldID = "IstIFAuftrag";
		/// <summary>
		/// Defines the name of the 'IstStorno' field.
		/// </summary>
		public const String IstStornoFieldID = "IstStorno";
		/// <summary>
		/// Defines the name of the 'Anzeige' field.
		/// </summary>
		public const String AnzeigeFieldID = "Anzeige";
		/// <summary>
		/// Defines the name of the 'Timestamp' field.
		/// </summary>
		public const String TimestampFieldID = "Timestamp";
		#endregion

		/// <summary>
		/// Initializes a new instance of the LagerbewegungsartenItem class.
		/// </summary>
		public LagerbewegungsartenItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the LagerbewegungsartenItem class.
		/// </summary>
		public LagerbewegungsartenItem(String bewegungsart)
		{
			// Bewegungsart alone is the key used by Fetch, Delete and FindItem for movement types.
			this.Bewegungsart = bewegungsart;
		}

		/// <summary>
		/// Initializes a new instance of the LagerbewegungsartenItem class 
		/// by cloning an existing item.
		/// </summary>
		/// <param name="source">The entity item to clone.</param>
		public LagerbewegungsartenItem(LagerbewegungsartenItem source)
		{
			// Clone data
			this.Clone(source);
		}

		#region Public Properties

		/// <summary>
		/// Gets or sets the entity field 'Bewegungsart'.
		/// </summary>
		public String Bewegungsart
		{
			get { return this.GetString(BewegungsartFieldID); }
			set { this[BewegungsartFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the entity field 'Bezeichnung'.
		/// </summary>
		public String Bezeichnung
		{
			// Nullable read: a database null is returned as null, while BezeichnungValue reads the
			// same field through GetString.
			get { return this.GetNullableString(BezeichnungFieldID); }
			set { this[BezeichnungFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String BezeichnungValue
		{
			get { return this.GetString(BezeichnungFieldID); }
		}
		/// <summary>
		/// Gets or sets the entity field 'Standardtext'.
		/// </summary>
		public String Standardtext
		{
			get { return this.GetNullableString(StandardtextFieldID); }
			set { this[StandardtextFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String StandardtextValue
		{
			get { return this.GetString(StandardtextFieldID); }
		}
		/// <summary>
		/// Gets or sets the entity field 'IstManuell'.
		/// </summary>
		public Boolean IstManuell
		{
			// The flag is stored as a short; Convert.ToBoolean turns any non-zero value into true,
			// so 1 and -1 both read as true.
			get { return Convert.ToBoolean(this.GetInt16(IstManuellFieldID)); }
			set 
			{ 
				// True is written as -1 and false as 0; keep these values when writing the field
				// directly so other readers of the column agree.
				if (value)
				{
					this[IstManuellFieldID] = (short) -1;
				}
				else
				{
					this[IstManuellFieldID] = (short) 0;
				}
			}
		}
		/// <summary>
		/// Gets or sets the entity field 'Bestandswirkung'.
		/// </summary>
		public Int16? Bestandswirkung
		{
			// Kept as a nullable short and not a bool, so values other than 0 and -1 are preserved
			// as they are stored.
			get { return this.GetNullableInt16(BestandswirkungFieldID); }
			set { this[BestandswirkungFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Int16 BestandswirkungValue
		{
			get { return this.GetInt16(BestandswirkungFieldID); }
		}
		/// <summary>
		/// Gets or sets the entity field 'Schwebt'.
		/// </summary>
		public Int16? Schwebt
		{
			// Stored as a nullable short like Bestandswirkung; it has no Boolean wrapper, so
			// callers compare the raw number.
			get { return this.GetNullableInt16(SchwebtFieldID); }
			set { this[SchwebtFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Int16 SchwebtValue
		{
			get { return this.GetInt16(SchwebtFieldID); }
		}
		/// <summary>
		/// Gets or sets the entity field 'IstInventur'.
		/// </summary>
		public Int16? IstInventur
		{
			get { return this.GetNullableInt16(IstInventurFieldID); }
			set { this[IstInventurFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Int16 IstInventurValue
		{
			get { return this.GetInt16(IstInventurFieldID); }
		}
		/// <summary>
		/// Gets or sets the entity field 'IstIFAuftrag'.
		/// </summary>
		public Int16? IstIFAuftrag
		{
			get { return this.GetNullableInt16(IstIFAuftragFieldID); }
			set { this[IstIFAuftragFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Int16 IstIFAuftragValue
		{
			get { return this.GetInt16(IstIFAuftragFieldID); }
		}
		/// <summary>
		/// Gets or sets the entity field 'IstStorno'.
		/// </summary>
		public Boolean IstStorno
		{
			// Same short-to-bool mapping as IstManuell: any non-zero stored value reads as true.
			get { return Convert.ToBoolean(this.GetInt16(IstStornoFieldID)); }
			set 
			{ 
				// Writes -1 for true and 0 for false, matching the other Boolean flag fields.
				if (value)
				{
					this[IstStornoFieldID] = (short) -1;
				}
				else
				{
					this[IstStornoFieldID] = (short) 0;
				}
			}
		}
		/// <summary>
		/// Gets or sets the entity field 'Anzeige'.
		/// </summary>
		public Int16? Anzeige
		{
			get { return this.GetNullableInt16(AnzeigeFieldID); }
			set { this[AnzeigeFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Int16 AnzeigeValue
		{
			get { return this.GetInt16(AnzeigeFieldID); }
		}
		/// <summary>
		/// Gets or sets the entity field 'Timestamp'.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Byte[] Timestamp
		{
			// Row version bytes; hidden from binding and designers so it is carried along but
			// never edited.
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		#endregion

		public override Type EntityType
		{
			get { return typeof(LagerbewegungsartenItem); }
		}

		#region Public Static Methods

		/// <summary>
		/// Creates a new initialized LagerbewegungsartenItem.
		/// </summary>
		public static LagerbewegungsartenItem Create(IEntityAdapter adapter, String bewegungsart)
		{
			LagerbewegungsartenItem newEntity = new LagerbewegungsartenItem(bewegungsart);
			// The adapter must be attached before save or delete calls can reach the database.
			newEntity.Adapter = adapter;

			return newEntity;
		}

		/// <summary>
		/// Fetches a specific LagerbewegungsartenItem.
		/// </summary>
		public static LagerbewegungsartenItem Fetch(IEntityAdapter adapter, String bewegungsart)
		{
			return LagerbewegungsartenItem.Fetch(adapter, bewegungsart, false);
		}

		/// <summary>
		/// Fetches a specific LagerbewegungsartenItem.
		/// </summary>
		public static LagerbewegungsartenItem Fetch(IEntityAdapter adapter, String bewegungsart, Boolean uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// One equality clause on the key, so at most one movement type is returned.
			parameters.AddClauseParameter(LagerbewegungsartenItem.BewegungsartFieldID, bewegungsart);

			return LagerbewegungsartenItem.Fetch(adapter, parameters);			
		}

		/// <summary>
		/// Fetches a LagerbewegungsartenItem with the specified query.
		/// </summary>
		public static LagerbewegungsartenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<LagerbewegungsartenItem>(parameters);
		}

		/// <summary>
		/// Deletes a specific LagerbewegungsartenItem.
		/// This is an easy way to delete an entity without fetching it first.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, String bewegungsart)
		{
			// Deletes by key without a prior read; the result is false when the delete does not
			// succeed.
			LagerbewegungsartenItem entity = new LagerbewegungsartenItem(bewegungsart);

			return (adapter.TryDelete(entity).IsSucceeded);
		}
		#endregion

		/// <summary>
		/// Intentionally empty: movement types have no child lists to keep in step.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
}
