using System;
using System.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main 
{
	// -----------------------------------------------------------------------
	//	Entity item
	// -----------------------------------------------------------------------
	#region EdiExportStapelItem
	/// <summary>
	/// Data Entity for the EdiExportStapelItem, row of the OLEdiExportDaten table
	/// </summary>
	[Serializable]
	public class EdiExportStapelItem : EntityItem 
	{
		/// <summary>
		/// Database field ID for the attribute
		/// Constant value: StapelId
		/// </summary>
		public const string StapelIdFieldID = "StapelId";
		/// <summary>
		/// Database field ID for the attribute
		/// Constant value: Mandant
		/// </summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// Database field ID for the attribute
		/// Constant value: Bezeichnung
		/// </summary>
		public const string BezeichnungFieldID = "Bezeichnung";
		/// <summary>
		/// Database field ID for the attribute
		/// Constant value: Adressat
		/// </summary>
		public const string AdressatFieldID = "Adressat";
		/// <summary>
		/// Database field ID for the attribute
		/// Constant value: Norm
		/// </summary>
		public const string NormFieldID = "Norm";
		/// <summary>
		/// Database field ID for the attribute
		/// Constant value: BelegClass
		/// </summary>
		public const string BelegClassFieldID = "BelegClass";
		/// <summary>
		/// Database field ID for the attribute
		/// Constant value: Datum
		/// </summary>
		public const string DatumFieldID = "Datum";
		/// <summary>
		/// Database field ID for the attribute
		/// Constant value: Filename
		/// </summary>
		public const string FilenameFieldID = "Filename";
		/// <summary>
		/// Database field ID for the attribute
		/// Constant value: Timestamp
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Initiates a new EdiExportStapelItem item with default values

		/// </summary>
		public EdiExportStapelItem() 
		{
		}

		/// <summary>
		/// Initiates a new EdiExportStapelItem item
		/// </summary>
		/// <param name="stapelId">Value for the StapelId attribute</param>
		/// <param name="mandant">Value for the Mandant attribute</param>
		public EdiExportStapelItem(int stapelId, short mandant) 
		{
			// StapelId and Mandant together form the key, and children copy both through
			// UpdateConstrainedData.
			StapelId = stapelId;
			Mandant = mandant;
		}

		/// <summary>
		/// Create a new copy of a EdiExportStapelItem item
		/// </summary>
		/// <param name="source">Source item</param>
		public EdiExportStapelItem(EdiExportStapelItem source) 
		{
			// Clone copies all fields, then StapelId is reset to 0 so the copy does not share the
			// source's key; the real id must be assigned before saving.
			Clone(source);
			// Zero marks the copy as not yet holding a batch number; its children are not cloned
			// with it.
			this.StapelId = 0;
		}
						
	
		/// <summary>
		/// Gets or sets the value for the StapelId attribute
		/// Database field type: NonNullable Int32
		/// Constant value: StapelId
		/// </summary>
		public int StapelId 
		{
			get { return GetInt32(StapelIdFieldID); }
			set { this[StapelIdFieldID] = value;	}
		}
		/// <summary>
		/// Gets or sets the value for the Mandant attribute
		/// Database field type: NonNullable Int16
		/// Constant value: Mandant
		/// </summary>
		public short Mandant 
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value;	}
		}
		/// <summary>
		/// Gets or sets the value for the Bezeichnung attribute
		/// Database field type: Nullable String(constant size:255)
		/// Constant value: Bezeichnung
		/// </summary>
		public string Bezeichnung 
		{
			get { return GetNullableString(BezeichnungFieldID); }
			set { this[BezeichnungFieldID] = value;	}
		}
		/// <summary>
		/// This is a special version of the Bezeichnung attribute
		/// Gets the value for the Bezeichnung attribute. Returns default value if the database field is NULL. 
		/// Database field type: Nullable String(constant size:255)
		/// Constant value: Bezeichnung
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string BezeichnungValue 
		{
			// GetString returns the default when the column is NULL, so callers cannot tell NULL
			// from an empty value here.
			get { return GetString(BezeichnungFieldID); }
		}
		/// <summary>
		/// Gets or sets the value for the Adressat attribute
		/// Database field type: Nullable Int32
		/// Constant value: Adressat
		/// </summary>
		public int? Adressat 
		{
			get { return GetNullableInt32(AdressatFieldID); }
			set { this[AdressatFieldID] = value;	}
		}
		/// <summary>
		/// This is a special version of the Adressat attribute
		/// Gets the value for the Adressat attribute. Returns default value if the database field is NULL. 
		/// Database field type: Nullable Int32
		/// Constant value: Adressat
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int AdressatValue 
		{
			// NULL reads as 0, so an unset addressee cannot be told from addressee 0; use Adressat
			// for that.
			get { return GetInt32(AdressatFieldID); }
		}
		/// <summary>
		/// Gets or sets the value for the Norm attribute
		/// Database field type: Nullable String(constant size:255)
		/// Constant value: Norm
		/// </summary>
		public string Norm 
		{
			get { return GetNullableString(NormFieldID); }
			set { this[NormFieldID] = value;	}
		}
		/// <summary>
		/// This is a special version of the Norm attribute
		/// Gets the value for the Norm attribute. Returns default value if the database field is NULL. 
		/// Database field type: Nullable String(constant size:255)
		/// Constant value: Norm
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string NormValue 
		{
			// Same rule as BezeichnungValue: NULL is not told apart.
			get { return GetString(NormFieldID); }
		}
		/// <summary>
		/// Gets or sets the value for the BelegClass attribute
		/// Database field type: Nullable String(constant size:255)
		/// Constant value: BelegClass
		/// </summary>
		public string BelegClass 
		{
			get { return GetNullableString(BelegClassFieldID); }
			set { this[BelegClassFieldID] = value;	}
		}
		/// <summary>
		/// This is a special version of the BelegClass attribute
		/// Gets the value for the BelegClass attribute. Returns default value if the database field is NULL. 
		/// Database field type: Nullable String(constant size:255)
		/// Constant value: BelegClass
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string BelegClassValue 
		{
			// Same rule as BezeichnungValue: NULL is not told apart.
			get { return GetString(BelegClassFieldID); }
		}
		/// <summary>
		/// Gets or sets the value for the Datum attribute
		/// Database field type: Nullable DateTime
		/// Constant value: Datum
		/// </summary>
		public DateTime? Datum 
		{
			get { return GetNullableDateTime(DatumFieldID); }
			set { this[DatumFieldID] = value;	}
		}
		/// <summary>
		/// This is a special version of the Datum attribute
		/// Gets the value for the Datum attribute. Returns default value if the database field is NULL. 
		/// Database field type: Nullable DateTime
		/// Constant value: Datum
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime DatumValue 
		{
			// NULL reads as the DateTime default, so check Datum when a missing date matters.
			get { return GetDateTime(DatumFieldID); }
		}
		/// <summary>
		/// Gets or sets the value for the Filename attribute
		/// Database field type: Nullable String(constant size:255)
		/// Constant value: Filename
		/// </summary>
		public string Filename 
		{
			get { return GetNullableString(FilenameFieldID); }
			set { this[FilenameFieldID] = value;	}
		}
		/// <summary>
		/// This is a special version of the Filename attribute
		/// Gets the value for the Filename attribute. Returns default value if the database field is NULL. 
		/// Database field type: Nullable String(constant size:255)
		/// Constant value: Filename
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string FilenameValue 
		{
			// Same rule as BezeichnungValue: NULL is not told apart.
			get { return GetString(FilenameFieldID); }
		}
		/// <summary>
		/// Gets or sets the value for the Timestamp attribute
		/// Database field type: NonNullable Byte Array(constant size:8)
		/// Constant value: Timestamp
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp 
		{
			// The eight-byte row version is hidden from binding and set only here or by the data
			// layer.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value;	}
		}
	
		/// <summary>
		/// Gets the entity type 
		/// </summary>
		public override Type EntityType 
		{
			get { return typeof(EdiExportStapelItem); }
		}


		/// <summary>
		/// Gets child entity set constrained by the StapelID =,Mandant =
		/// </summary>
		[TypeContained(typeof(EdiExportStapelbelegeItem))]
		public EdiExportStapelbelegeSet RelatedEdiExportStapelbelege 
		{
			get 
			{
				// The set is cached in the container under this name, so the database is read only
				// on first access per item.
				EdiExportStapelbelegeSet data = (EdiExportStapelbelegeSet)Container.GetChild("RelatedEdiExportStapelbelege");
				if (data == null) 
				{
					data = GetRelatedEdiExportStapelbelege();
					// The parent link lets changes in the set call UpdateConstrainedData, which
					// copies this batch's key into each child.
					data.Parent = this;
					// Once cached, later changes to StapelId or Mandant do not reload the set; the
					// cached items keep their old key until they change.
					Container.AddChild("RelatedEdiExportStapelbelege", data);
				}
				return data;
			}
		}
		/// <summary>
		/// Gets child entity set constrained by the StapelID =,Mandant =
		/// </summary>
		[TypeContained(typeof(EdiExportStapelpositionenItem))]
		public EdiExportStapelpositionenSet RelatedEdiExportStapelpositionen 
		{
			get 
			{
				// Cached under its own name, separate from the document set, so each child set
				// loads once.
				EdiExportStapelpositionenSet data = (EdiExportStapelpositionenSet)Container.GetChild("RelatedEdiExportStapelpositionen");
				if (data == null) 
				{
					data = GetRelatedEdiExportStapelpositionen();
					// Needed so new positions get this batch's StapelID and Mandant through
					// UpdateConstrainedData.
					data.Parent = this;
					Container.AddChild("RelatedEdiExportStapelpositionen", data);
				}
				return data;
			}
		}
	
		#region Static Methods for creating and fetching EdiExportStapelItem instances
		
		/// <summary>
		/// Create a new EdiExportStapelItem instance
		/// </summary>
		/// <param name="adapter">EntityAdapter for data access</param>
		/// <param name="stapelId">Value for the StapelId attribute</param>
		/// <param name="mandant">Value for the Mandant attribute</param>
		/// <returns>Created EdiExportStapelItem instance</returns>
		public static EdiExportStapelItem Create(IEntityAdapter adapter, int stapelId, short mandant) 
		{
			// The adapter is attached after the key is set; the child sets stay empty until the
			// item is saved, because State is New.
			return new EdiExportStapelItem(stapelId, mandant) { Adapter = adapter };
		}

		/// <summary>
		/// Fetch a EdiExportStapelItem instance by its key
		/// </summary>
		/// <param name="adapter">EntityAdapter for data access</param>
		/// <param name="stapelId">Value for the StapelId primary key field</param>
		/// <param name="mandant">Value for the Mandant primary key field</param>
		/// <returns>Fetched EdiExportStapelItem instance or null if none found</returns>
		public static EdiExportStapelItem Fetch(IEntityAdapter adapter, int stapelId, short mandant) 
		{
			// Defaults to a normal read rather than the uncommitted snapshot level.
			return Fetch(adapter, stapelId, mandant, false);
		}

		/// <summary>
		/// Fetch a EdiExportStapelItem instance by its key
		/// </summary>
		/// <param name="adapter">EntityAdapter for data access</param>
		/// <param name="stapelId">Value for the StapelId primary key field</param>
		/// <param name="mandant">Value for the Mandant primary key field</param>
		/// <param name="uncommittedSnapshot">Is uncommitted snapshot transaction level to be used</param>
		/// <returns>Fetched EdiExportStapelItem instance or null if none found</returns>
		public static EdiExportStapelItem Fetch(IEntityAdapter adapter, int stapelId, short mandant, bool uncommittedSnapshot) 
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// StapelId and Mandant together are the key, so this yields one batch or null.
			parameters.AddClauseParameter(EdiExportStapelItem.StapelIdFieldID, stapelId);
			parameters.AddClauseParameter(EdiExportStapelItem.MandantFieldID, mandant);
			
			return EdiExportStapelItem.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetch EdiExportStapelItem from database. If no items is found then null is returned. 
		/// </summary>
		/// <param name="adapter">EntityAdapter for data access</param>
		/// <param name="parameters">Query clauses for fetch operation</param>
		/// <returns>Fetched EdiExportStapelItem instance or null if none found</returns>
		public static EdiExportStapelItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
		{
			return adapter.Fetch<EdiExportStapelItem>(parameters);
		}
		
		/// <summary>
		/// Delete a EdiExportStapelItem instance by its key
		/// </summary>
		/// <param name="adapter">EntityAdapter for data access</param>
		/// <param name="stapelId">Value for the StapelId primary key field</param>
		/// <param name="mandant">Value for the Mandant primary key field</param>
		/// <returns>True if EdiExportStapelItem item existed in the database and was successfully deleted</returns>
		public static bool Delete(IEntityAdapter adapter, int stapelId, short mandant) 
		{
			// A bare item holding the key is enough for the delete; child rows are not removed by
			// this call.
			EdiExportStapelItem ediexportstapelitem = new EdiExportStapelItem(stapelId, mandant);
			return adapter.TryDelete(ediexportstapelitem).IsSucceeded;
		}
		
		#endregion

		/// <summary>
		/// Gets related data entity items (constrained by the StapelID =,Mandant =) for the EdiExportStapelbelegeItem items
		/// </summary>
		/// <returns>Related entity item set for the EdiExportStapelbelegeItem items</returns>
		public EdiExportStapelbelegeSet GetRelatedEdiExportStapelbelege() 
		{
			// A new batch has no rows in the database yet, so an empty set is returned instead of
			// a query with an unsaved key.
			if (this.State == EntityDataState.New) 
			{
				return new EdiExportStapelbelegeSet();
			}
			// The documents are fetched with a normal read; the item's own adapter must be set or
			// the fetch cannot run.
			return EdiExportStapelbelegeSet.Fetch(Adapter, this.StapelId, this.Mandant, false);
		}
		/// <summary>
		/// Gets related data entity items (constrained by the StapelID =,Mandant =) for the EdiExportStapelpositionenItem items
		/// </summary>
		/// <returns>Related entity item set for the EdiExportStapelpositionenItem items</returns>
		public EdiExportStapelpositionenSet GetRelatedEdiExportStapelpositionen() 
		{
			// Same rule as for the documents: no query while the batch is still new.
			if (this.State == EntityDataState.New) 
			{
				return new EdiExportStapelpositionenSet();
			}
			return EdiExportStapelpositionenSet.Fetch(Adapter, this.StapelId, this.Mandant, false);
		}

		/// <summary>
		/// Updates data constrained and related to changed data in the child entity item
		/// This method is called from children entity collections when their items are changed
		/// </summary>
		/// <param name="childEntity">Data item which was changed</param>
		protected override void UpdateConstrainedData(Renlarex.OfficeLine.Data.IEntityItem childEntity) 
		{
			// A changed document gets this batch's StapelId and Mandant, so it always stays under
			// its parent batch.
			if (childEntity is EdiExportStapelbelegeItem) 
			{
				((EdiExportStapelbelegeItem)childEntity).StapelID = this.StapelId;
				((EdiExportStapelbelegeItem)childEntity).Mandant = this.Mandant;
				return;
			}
			// Positions get the same two key fields; other child types are ignored.
			if (childEntity is EdiExportStapelpositionenItem) 
			{
				((EdiExportStapelpositionenItem)childEntity).StapelID = this.StapelId;
				((EdiExportStapelpositionenItem)childEntity).Mandant = this.Mandant;
				return;
			}
		}
	}
	#endregion

}
