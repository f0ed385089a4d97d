using System;
using System.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main 
{
	// -----------------------------------------------------------------------
	//	Child item
	// -----------------------------------------------------------------------
	#region EdiExportStapelpositionenItem
	/// <summary>
	/// Data Entity for the EdiExportStapelpositionenItem, row of the OLEdiExportDatenSP table
	/// </summary>
	[Serializable]
	public class EdiExportStapelpositionenItem : EntityItem 
	{
		/// <summary>
		/// Database field ID for the attribute
		/// Constant value: Feld
		/// </summary>
		public const string FeldFieldID = "Feld";
		/// <summary>
		/// Database field ID for the attribute
		/// Constant value: Satzart
		/// </summary>
		public const string SatzartFieldID = "Satzart";
		/// <summary>
		/// Database field ID for the attribute
		/// Constant value: Kennung
		/// </summary>
		public const string KennungFieldID = "Kennung";
		/// <summary>
		/// Database field ID for the attribute
		/// Constant value: Typ
		/// </summary>
		public const string TypFieldID = "Typ";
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
		/// Constant value: Position
		/// </summary>
		public const string PositionFieldID = "Position";
		/// <summary>
		/// Database field ID for the attribute
		/// Constant value: Parent
		/// </summary>
		public const string ParentValueFieldID = "Parent";
		/// <summary>
		/// Database field ID for the attribute
		/// Constant value: Wert
		/// </summary>
		public const string WertFieldID = "Wert";
		/// <summary>
		/// Database field ID for the attribute
		/// Constant value: Timestamp
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Initiates a new EdiExportStapelpositionenItem item with default values

		/// </summary>
		public EdiExportStapelpositionenItem() 
		{
		}

		/// <summary>
		/// Initiates a new EdiExportStapelpositionenItem item
		/// </summary>
		/// <param name="feld">Value for the Feld attribute</param>
		/// <param name="satzart">Value for the Satzart attribute</param>
		/// <param name="kennung">Value for the Kennung attribute</param>
		/// <param name="typ">Value for the Typ attribute</param>
		/// <param name="stapelID">Value for the StapelID attribute</param>
		/// <param name="mandant">Value for the Mandant attribute</param>
		public EdiExportStapelpositionenItem(short feld, string satzart, string kennung, string typ, int stapelID, short mandant) 
		{
			// All six values form the primary key; Feld, Satzart, Kennung and Typ identify the
			// value within the batch given by StapelID and Mandant.
			Feld = feld;
			Satzart = satzart;
			Kennung = kennung;
			Typ = typ;
			StapelID = stapelID;
			Mandant = mandant;
		}

		/// <summary>
		/// Create a new copy of a EdiExportStapelpositionenItem item
		/// </summary>
		/// <param name="source">Source item</param>
		public EdiExportStapelpositionenItem(EdiExportStapelpositionenItem source) 
		{
			// Clone keeps the full key, so saving the copy unchanged addresses the same row as the
			// source.
			Clone(source);
		}
						
	
		/// <summary>
		/// Gets or sets the value for the Feld attribute
		/// Database field type: NonNullable Int16
		/// Constant value: Feld
		/// </summary>
		public short Feld 
		{
			get { return GetInt16(FeldFieldID); }
			set { this[FeldFieldID] = value;	}
		}
		/// <summary>
		/// Gets or sets the value for the Satzart attribute
		/// Database field type: NonNullable String(constant size:255)
		/// Constant value: Satzart
		/// </summary>
		public string Satzart 
		{
			// Satzart is part of the key and non-nullable, so it is read with GetString rather
			// than the nullable getter.
			get { return GetString(SatzartFieldID); }
			set { this[SatzartFieldID] = value;	}
		}
		/// <summary>
		/// Gets or sets the value for the Kennung attribute
		/// Database field type: NonNullable String(constant size:255)
		/// Constant value: Kennung
		/// </summary>
		public string Kennung 
		{
			// Kennung is part of the key; a null passed in would be stored as given, and Fetch and
			// FindItem then match against that value.
			get { return GetString(KennungFieldID); }
			set { this[KennungFieldID] = value;	}
		}
		/// <summary>
		/// Gets or sets the value for the Typ attribute
		/// Database field type: NonNullable String(constant size:255)
		/// Constant value: Typ
		/// </summary>
		public string Typ 
		{
			// Typ is part of the key, so changing it on a saved item points it at a different row.
			get { return GetString(TypFieldID); }
			set { this[TypFieldID] = value;	}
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
		/// Gets or sets the value for the Position attribute
		/// Database field type: NonNullable Int16
		/// Constant value: Position
		/// </summary>
		public short Position 
		{
			// Position is not part of the key, so two items may share a Position but not the six
			// key values.
			get { return GetInt16(PositionFieldID); }
			set { this[PositionFieldID] = value;	}
		}
		/// <summary>
		/// Gets or sets the value for the ParentValue attribute
		/// Database field type: Nullable String(constant size:255)
		/// Constant value: Parent
		/// </summary>
		public string ParentValue 
		{
			// The column is named Parent while the property is ParentValue, so queries must use
			// ParentValueFieldID, not the property name.
			get { return GetNullableString(ParentValueFieldID); }
			set { this[ParentValueFieldID] = value;	}
		}
		/// <summary>
		/// This is a special version of the ParentValue attribute
		/// Gets the value for the ParentValue attribute. Returns default value if the database field is NULL. 
		/// Database field type: Nullable String(constant size:255)
		/// Constant value: Parent
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ParentValueValue 
		{
			// NULL reads as the default string, so callers cannot tell NULL from an empty value
			// here.
			get { return GetString(ParentValueFieldID); }
		}
		/// <summary>
		/// Gets or sets the value for the Wert attribute
		/// Database field type: Nullable String(constant size:255)
		/// Constant value: Wert
		/// </summary>
		public string Wert 
		{
			// Holds the exported value itself; NULL is allowed and stays apart from an empty
			// string only through this property.
			get { return GetNullableString(WertFieldID); }
			set { this[WertFieldID] = value;	}
		}
		/// <summary>
		/// This is a special version of the Wert attribute
		/// Gets the value for the Wert attribute. Returns default value if the database field is NULL. 
		/// Database field type: Nullable String(constant size:255)
		/// Constant value: Wert
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string WertValue 
		{
			// Same rule as ParentValueValue: NULL is not told apart.
			get { return GetString(WertFieldID); }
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
			get { return typeof(EdiExportStapelpositionenItem); }
		}

		#region Static Methods for creating and fetching EdiExportStapelpositionenItem instances
		
		/// <summary>
		/// Create a new EdiExportStapelpositionenItem instance
		/// </summary>
		/// <param name="adapter">EntityAdapter for data access</param>
		/// <param name="feld">Value for the Feld attribute</param>
		/// <param name="satzart">Value for the Satzart attribute</param>
		/// <param name="kennung">Value for the Kennung attribute</param>
		/// <param name="typ">Value for the Typ attribute</param>
		/// <param name="stapelID">Value for the StapelID attribute</param>
		/// <param name="mandant">Value for the Mandant attribute</param>
		/// <returns>Created EdiExportStapelpositionenItem instance</returns>
		public static EdiExportStapelpositionenItem Create(IEntityAdapter adapter, short feld, string satzart, string kennung, string typ, int stapelID, short mandant) 
		{
			// The adapter is attached after all six key fields are set, so the item can be saved
			// straight away.
			return new EdiExportStapelpositionenItem(feld, satzart, kennung, typ, stapelID, mandant) { Adapter = adapter };
		}

		/// <summary>
		/// Fetch a EdiExportStapelpositionenItem instance by its key
		/// </summary>
		/// <param name="adapter">EntityAdapter for data access</param>
		/// <param name="feld">Value for the Feld primary key field</param>
		/// <param name="satzart">Value for the Satzart primary key field</param>
		/// <param name="kennung">Value for the Kennung primary key field</param>
		/// <param name="typ">Value for the Typ primary key field</param>
		/// <param name="stapelID">Value for the StapelID primary key field</param>
		/// <param name="mandant">Value for the Mandant primary key field</param>
		/// <returns>Fetched EdiExportStapelpositionenItem instance or null if none found</returns>
		public static EdiExportStapelpositionenItem Fetch(IEntityAdapter adapter, short feld, string satzart, string kennung, string typ, int stapelID, short mandant) 
		{
			// Defaults to a normal read rather than the uncommitted snapshot level.
			return Fetch(adapter, feld, satzart, kennung, typ, stapelID, mandant, false);
		}

		/// <summary>
		/// Fetch a EdiExportStapelpositionenItem instance by its key
		/// </summary>
		/// <param name="adapter">EntityAdapter for data access</param>
		/// <param name="feld">Value for the Feld primary key field</param>
		/// <param name="satzart">Value for the Satzart primary key field</param>
		/// <param name="kennung">Value for the Kennung primary key field</param>
		/// <param name="typ">Value for the Typ primary key field</param>
		/// <param name="stapelID">Value for the StapelID primary key field</param>
		/// <param name="mandant">Value for the Mandant primary key field</param>
		/// <param name="uncommittedSnapshot">Is uncommitted snapshot transaction level to be used</param>
		/// <returns>Fetched EdiExportStapelpositionenItem instance or null if none found</returns>
		public static EdiExportStapelpositionenItem Fetch(IEntityAdapter adapter, short feld, string satzart, string kennung, string typ, int stapelID, short mandant, bool uncommittedSnapshot) 
		{
			// All six key fields go into the clause, so the fetch yields at most one row or null.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			parameters.AddClauseParameter(EdiExportStapelpositionenItem.FeldFieldID, feld);
			parameters.AddClauseParameter(EdiExportStapelpositionenItem.SatzartFieldID, satzart);
			parameters.AddClauseParameter(EdiExportStapelpositionenItem.KennungFieldID, kennung);
			parameters.AddClauseParameter(EdiExportStapelpositionenItem.TypFieldID, typ);
			parameters.AddClauseParameter(EdiExportStapelpositionenItem.StapelIDFieldID, stapelID);
			parameters.AddClauseParameter(EdiExportStapelpositionenItem.MandantFieldID, mandant);
			
			return EdiExportStapelpositionenItem.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetch EdiExportStapelpositionenItem from database. If no items is found then null is returned. 
		/// </summary>
		/// <param name="adapter">EntityAdapter for data access</param>
		/// <param name="parameters">Query clauses for fetch operation</param>
		/// <returns>Fetched EdiExportStapelpositionenItem instance or null if none found</returns>
		public static EdiExportStapelpositionenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
		{
			// Returns null when no row matches.
			return adapter.Fetch<EdiExportStapelpositionenItem>(parameters);
		}
		
		/// <summary>
		/// Delete a EdiExportStapelpositionenItem instance by its key
		/// </summary>
		/// <param name="adapter">EntityAdapter for data access</param>
		/// <param name="feld">Value for the Feld primary key field</param>
		/// <param name="satzart">Value for the Satzart primary key field</param>
		/// <param name="kennung">Value for the Kennung primary key field</param>
		/// <param name="typ">Value for the Typ primary key field</param>
		/// <param name="stapelID">Value for the StapelID primary key field</param>
		/// <param name="mandant">Value for the Mandant primary key field</param>
		/// <returns>True if EdiExportStapelpositionenItem item existed in the database and was successfully deleted</returns>
		public static bool Delete(IEntityAdapter adapter, short feld, string satzart, string kennung, string typ, int stapelID, short mandant) 
		{
			// A bare item holding the six key values is enough for the delete.
			EdiExportStapelpositionenItem ediexportstapelpositionenitem = new EdiExportStapelpositionenItem(feld, satzart, kennung, typ, stapelID, mandant);
			// False covers both a missing row and a failed delete.
			return adapter.TryDelete(ediexportstapelpositionenitem).IsSucceeded;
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
