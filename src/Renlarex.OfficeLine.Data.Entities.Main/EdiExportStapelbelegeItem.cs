using System;
using System.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main 
{
	// -----------------------------------------------------------------------
	//	Child item
	// -----------------------------------------------------------------------
	#region EdiExportStapelbelegeItem
	/// <summary>
	/// Data Entity for the EdiExportStapelbelegeItem, row of the OLEdiExportDatenSB table
	/// </summary>
	[Serializable]
	public class EdiExportStapelbelegeItem : EntityItem 
	{
		/// <summary>
		/// Database field ID for the attribute
		/// Constant value: BelID
		/// </summary>
		public const string BelIDFieldID = "BelID";
		/// <summary>
		/// Database field ID for the attribute
		/// Constant value: StapelID
		/// </summary>
		public const string StapelIDFieldID = "StapelID";
		/// <summary>
		/// Database field ID for the attribute
		/// Constant value: Mandant
		/// </summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// Database field ID for the attribute
		/// Constant value: Timestamp
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Initiates a new EdiExportStapelbelegeItem item with default values

		/// </summary>
		public EdiExportStapelbelegeItem() 
		{
		}

		/// <summary>
		/// Initiates a new EdiExportStapelbelegeItem item
		/// </summary>
		/// <param name="belID">Value for the BelID attribute</param>
		/// <param name="stapelID">Value for the StapelID attribute</param>
		/// <param name="mandant">Value for the Mandant attribute</param>
		public EdiExportStapelbelegeItem(int belID, int stapelID, short mandant) 
		{
			// BelID, StapelID and Mandant together form the primary key; StapelID and Mandant also
			// tie the document to its batch.
			BelID = belID;
			StapelID = stapelID;
			Mandant = mandant;
		}

		/// <summary>
		/// Create a new copy of a EdiExportStapelbelegeItem item
		/// </summary>
		/// <param name="source">Source item</param>
		public EdiExportStapelbelegeItem(EdiExportStapelbelegeItem source) 
		{
			// Clone keeps the key, so the copy still points to the same batch and document.
			Clone(source);
		}
						
	
		/// <summary>
		/// Gets or sets the value for the BelID attribute
		/// Database field type: NonNullable Int32
		/// Constant value: BelID
		/// </summary>
		public int BelID 
		{
			get { return GetInt32(BelIDFieldID); }
			set { this[BelIDFieldID] = value;	}
		}
		/// <summary>
		/// Gets or sets the value for the StapelID attribute
		/// Database field type: NonNullable Int32
		/// Constant value: StapelID
		/// </summary>
		public int StapelID 
		{
			get { return GetInt32(StapelIDFieldID); }
			set { this[StapelIDFieldID] = value;	}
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
			get { return typeof(EdiExportStapelbelegeItem); }
		}

		#region Static Methods for creating and fetching EdiExportStapelbelegeItem instances
		
		/// <summary>
		/// Create a new EdiExportStapelbelegeItem instance
		/// </summary>
		/// <param name="adapter">EntityAdapter for data access</param>
		/// <param name="belID">Value for the BelID attribute</param>
		/// <param name="stapelID">Value for the StapelID attribute</param>
		/// <param name="mandant">Value for the Mandant attribute</param>
		/// <returns>Created EdiExportStapelbelegeItem instance</returns>
		public static EdiExportStapelbelegeItem Create(IEntityAdapter adapter, int belID, int stapelID, short mandant) 
		{
			// The adapter is attached after the key is set, so the item can be saved straight
			// away.
			return new EdiExportStapelbelegeItem(belID, stapelID, mandant) { Adapter = adapter };
		}

		/// <summary>
		/// Fetch a EdiExportStapelbelegeItem instance by its key
		/// </summary>
		/// <param name="adapter">EntityAdapter for data access</param>
		/// <param name="belID">Value for the BelID primary key field</param>
		/// <param name="stapelID">Value for the StapelID primary key field</param>
		/// <param name="mandant">Value for the Mandant primary key field</param>
		/// <returns>Fetched EdiExportStapelbelegeItem instance or null if none found</returns>
		public static EdiExportStapelbelegeItem Fetch(IEntityAdapter adapter, int belID, int stapelID, short mandant) 
		{
			// Defaults to a normal read rather than the uncommitted snapshot level.
			return Fetch(adapter, belID, stapelID, mandant, false);
		}

		/// <summary>
		/// Fetch a EdiExportStapelbelegeItem instance by its key
		/// </summary>
		/// <param name="adapter">EntityAdapter for data access</param>
		/// <param name="belID">Value for the BelID primary key field</param>
		/// <param name="stapelID">Value for the StapelID primary key field</param>
		/// <param name="mandant">Value for the Mandant primary key field</param>
		/// <param name="uncommittedSnapshot">Is uncommitted snapshot transaction level to be used</param>
		/// <returns>Fetched EdiExportStapelbelegeItem instance or null if none found</returns>
		public static EdiExportStapelbelegeItem Fetch(IEntityAdapter adapter, int belID, int stapelID, short mandant, bool uncommittedSnapshot) 
		{
			// All three key fields are clauses, so the fetch yields at most one row or null.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			parameters.AddClauseParameter(EdiExportStapelbelegeItem.BelIDFieldID, belID);
			parameters.AddClauseParameter(EdiExportStapelbelegeItem.StapelIDFieldID, stapelID);
			parameters.AddClauseParameter(EdiExportStapelbelegeItem.MandantFieldID, mandant);
			
			return EdiExportStapelbelegeItem.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetch EdiExportStapelbelegeItem from database. If no items is found then null is returned. 
		/// </summary>
		/// <param name="adapter">EntityAdapter for data access</param>
		/// <param name="parameters">Query clauses for fetch operation</param>
		/// <returns>Fetched EdiExportStapelbelegeItem instance or null if none found</returns>
		public static EdiExportStapelbelegeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
		{
			return adapter.Fetch<EdiExportStapelbelegeItem>(parameters);
		}
		
		/// <summary>
		/// Delete a EdiExportStapelbelegeItem instance by its key
		/// </summary>
		/// <param name="adapter">EntityAdapter for data access</param>
		/// <param name="belID">Value for the BelID primary key field</param>
		/// <param name="stapelID">Value for the StapelID primary key field</param>
		/// <param name="mandant">Value for the Mandant primary key field</param>
		/// <returns>True if EdiExportStapelbelegeItem item existed in the database and was successfully deleted</returns>
		public static bool Delete(IEntityAdapter adapter, int belID, int stapelID, short mandant) 
		{
			// Only the key matters for the delete, so a bare item with the three values is enough.
			EdiExportStapelbelegeItem ediexportstapelbelegeitem = new EdiExportStapelbelegeItem(belID, stapelID, mandant);
			// False covers both a missing row and a failed delete.
			return adapter.TryDelete(ediexportstapelbelegeitem).IsSucceeded;
		}
		
		#endregion

		/// <summary>
		/// Updates data constrained and related to changed data in the child entity item
		/// This method is called from children entity collections when their items are changed
		/// </summary>
		/// <param name="childEntity">Data item which was changed</param>
		protected override void UpdateConstrainedData(Renlarex.OfficeLine.Data.IEntityItem childEntity) 
		{
		}
	}
	#endregion

}
