using System;
using System.ComponentModel;

using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main 
{
	// -----------------------------------------------------------------------
	//	Child item
	// -----------------------------------------------------------------------
	#region DublettenPaareItem
	/// <summary>
	/// Data Entity for the DublettenPaareItem, row of the OLProbDubletten table
	/// </summary>
	[Serializable]
	public class DublettenPaareItem : EntityItem 
	{
		/// <summary>
		/// Database field ID for the attribute
		/// Constant value: Adresse1
		/// </summary>
		public const string Adresse1FieldID = "Adresse1";
		/// <summary>
		/// Database field ID for the attribute
		/// Constant value: Adresse2
		/// </summary>
		public const string Adresse2FieldID = "Adresse2";
		/// <summary>
		/// Database field ID for the attribute
		/// Constant value: Mandant
		/// </summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// Database field ID for the attribute
		/// Constant value: Probability
		/// </summary>
		public const string ProbabilityFieldID = "Probability";
		/// <summary>
		/// Database field ID for the attribute
		/// Constant value: FuzzyRule
		/// </summary>
		public const string FuzzyRuleFieldID = "FuzzyRule";
		/// <summary>
		/// Database field ID for the attribute
		/// Constant value: ProbName
		/// </summary>
		public const string ProbNameFieldID = "ProbName";
		/// <summary>
		/// Database field ID for the attribute
		/// Constant value: ProbAnsprechpartner
		/// </summary>
		public const string ProbAnsprechpartnerFieldID = "ProbAnsprechpartner";
		/// <summary>
		/// Database field ID for the attribute
		/// Constant value: ProbStrasse
		/// </summary>
		public const string ProbStrasseFieldID = "ProbStrasse";
		/// <summary>
		/// Database field ID for the attribute
		/// Constant value: ProbOrt
		/// </summary>
		public const string ProbOrtFieldID = "ProbOrt";
		/// <summary>
		/// Database field ID for the attribute
		/// Constant value: Timestamp
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Initiates a new DublettenPaareItem item with default values

		/// </summary>
		public DublettenPaareItem() 
		{
		}

		/// <summary>
		/// Initiates a new DublettenPaareItem item
		/// </summary>
		/// <param name="adresse1">Value for the Adresse1 attribute</param>
		/// <param name="adresse2">Value for the Adresse2 attribute</param>
		/// <param name="mandant">Value for the Mandant attribute</param>
		public DublettenPaareItem(int adresse1, int adresse2, short mandant) 
		{
			// The three key fields are set one by one through the indexer, so Adresse1, Adresse2
			// and Mandant together form the primary key that Fetch and Delete rely on.
			Adresse1 = adresse1;
			Adresse2 = adresse2;
			Mandant = mandant;
		}

		/// <summary>
		/// Create a new copy of a DublettenPaareItem item
		/// </summary>
		/// <param name="source">Source item</param>
		public DublettenPaareItem(DublettenPaareItem source) 
		{
			// Clone copies every field including the key, so the copy addresses the same row as
			// the source; unlike EdiExportStapelItem, no key field is reset here.
			Clone(source);
		}
						
	
		/// <summary>
		/// Gets or sets the value for the Adresse1 attribute
		/// Database field type: NonNullable Int32
		/// Constant value: Adresse1
		/// </summary>
		public int Adresse1 
		{
			get { return GetInt32(Adresse1FieldID); }
			set { this[Adresse1FieldID] = value;	}
		}
		/// <summary>
		/// Gets or sets the value for the Adresse2 attribute
		/// Database field type: NonNullable Int32
		/// Constant value: Adresse2
		/// </summary>
		public int Adresse2 
		{
			get { return GetInt32(Adresse2FieldID); }
			set { this[Adresse2FieldID] = value;	}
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
		/// Gets or sets the value for the Probability attribute
		/// Database field type: Nullable Int16
		/// Constant value: Probability
		/// </summary>
		public short? Probability 
		{
			// A NULL column comes back as a null short, which keeps "no score" apart from a score
			// of zero.
			get { return GetNullableInt16(ProbabilityFieldID); }
			set { this[ProbabilityFieldID] = value;	}
		}
		/// <summary>
		/// This is a special version of the Probability attribute
		/// Gets the value for the Probability attribute. Returns default value if the database field is NULL. 
		/// Database field type: Nullable Int16
		/// Constant value: Probability
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short ProbabilityValue 
		{
			// GetInt16 yields the default on NULL, so this reads 0 both for a stored zero and for
			// a missing value; use Probability when the two must differ.
			get { return GetInt16(ProbabilityFieldID); }
		}
		/// <summary>
		/// Gets or sets the value for the FuzzyRule attribute
		/// Database field type: Nullable Int16
		/// Constant value: FuzzyRule
		/// </summary>
		public short? FuzzyRule 
		{
			get { return GetNullableInt16(FuzzyRuleFieldID); }
			set { this[FuzzyRuleFieldID] = value;	}
		}
		/// <summary>
		/// This is a special version of the FuzzyRule attribute
		/// Gets the value for the FuzzyRule attribute. Returns default value if the database field is NULL. 
		/// Database field type: Nullable Int16
		/// Constant value: FuzzyRule
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short FuzzyRuleValue 
		{
			// Same rule as ProbabilityValue: NULL and a stored 0 both read as 0.
			get { return GetInt16(FuzzyRuleFieldID); }
		}
		/// <summary>
		/// Gets or sets the value for the ProbName attribute
		/// Database field type: Nullable Int16
		/// Constant value: ProbName
		/// </summary>
		public short? ProbName 
		{
			get { return GetNullableInt16(ProbNameFieldID); }
			set { this[ProbNameFieldID] = value;	}
		}
		/// <summary>
		/// This is a special version of the ProbName attribute
		/// Gets the value for the ProbName attribute. Returns default value if the database field is NULL. 
		/// Database field type: Nullable Int16
		/// Constant value: ProbName
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short ProbNameValue 
		{
			// Same rule as ProbabilityValue: NULL and a stored 0 both read as 0.
			get { return GetInt16(ProbNameFieldID); }
		}
		/// <summary>
		/// Gets or sets the value for the ProbAnsprechpartner attribute
		/// Database field type: Nullable Int16
		/// Constant value: ProbAnsprechpartner
		/// </summary>
		public short? ProbAnsprechpartner 
		{
			get { return GetNullableInt16(ProbAnsprechpartnerFieldID); }
			set { this[ProbAnsprechpartnerFieldID] = value;	}
		}
		/// <summary>
		/// This is a special version of the ProbAnsprechpartner attribute
		/// Gets the value for the ProbAnsprechpartner attribute. Returns default value if the database field is NULL. 
		/// Database field type: Nullable Int16
		/// Constant value: ProbAnsprechpartner
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short ProbAnsprechpartnerValue 
		{
			// Same rule as ProbabilityValue: NULL and a stored 0 both read as 0.
			get { return GetInt16(ProbAnsprechpartnerFieldID); }
		}
		/// <summary>
		/// Gets or sets the value for the ProbStrasse attribute
		/// Database field type: Nullable Int16
		/// Constant value: ProbStrasse
		/// </summary>
		public short? ProbStrasse 
		{
			get { return GetNullableInt16(ProbStrasseFieldID); }
			set { this[ProbStrasseFieldID] = value;	}
		}
		/// <summary>
		/// This is a special version of the ProbStrasse attribute
		/// Gets the value for the ProbStrasse attribute. Returns default value if the database field is NULL. 
		/// Database field type: Nullable Int16
		/// Constant value: ProbStrasse
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short ProbStrasseValue 
		{
			// Same rule as ProbabilityValue: NULL and a stored 0 both read as 0.
			get { return GetInt16(ProbStrasseFieldID); }
		}
		/// <summary>
		/// Gets or sets the value for the ProbOrt attribute
		/// Database field type: Nullable Int16
		/// Constant value: ProbOrt
		/// </summary>
		public short? ProbOrt 
		{
			get { return GetNullableInt16(ProbOrtFieldID); }
			set { this[ProbOrtFieldID] = value;	}
		}
		/// <summary>
		/// This is a special version of the ProbOrt attribute
		/// Gets the value for the ProbOrt attribute. Returns default value if the database field is NULL. 
		/// Database field type: Nullable Int16
		/// Constant value: ProbOrt
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short ProbOrtValue 
		{
			// Same rule as ProbabilityValue: NULL and a stored 0 both read as 0.
			get { return GetInt16(ProbOrtFieldID); }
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
			// The eight-byte row version is hidden from binding, so editors cannot overwrite it;
			// it is set only through this property or by the data layer.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value;	}
		}
	
		/// <summary>
		/// Gets the entity type 
		/// </summary>
		public override Type EntityType 
		{
			get { return typeof(DublettenPaareItem); }
		}

		#region Static Methods for creating and fetching DublettenPaareItem instances
		
		/// <summary>
		/// Create a new DublettenPaareItem instance
		/// </summary>
		/// <param name="adapter">EntityAdapter for data access</param>
		/// <param name="adresse1">Value for the Adresse1 attribute</param>
		/// <param name="adresse2">Value for the Adresse2 attribute</param>
		/// <param name="mandant">Value for the Mandant attribute</param>
		/// <returns>Created DublettenPaareItem instance</returns>
		public static DublettenPaareItem Create(IEntityAdapter adapter, int adresse1, int adresse2, short mandant) 
		{
			// The adapter is attached after the constructor has set the key, so the new item is
			// ready to save without a separate fetch.
			return new DublettenPaareItem(adresse1, adresse2, mandant) { Adapter = adapter };
		}

		/// <summary>
		/// Fetch a DublettenPaareItem instance by its key
		/// </summary>
		/// <param name="adapter">EntityAdapter for data access</param>
		/// <param name="adresse1">Value for the Adresse1 primary key field</param>
		/// <param name="adresse2">Value for the Adresse2 primary key field</param>
		/// <param name="mandant">Value for the Mandant primary key field</param>
		/// <returns>Fetched DublettenPaareItem instance or null if none found</returns>
		public static DublettenPaareItem Fetch(IEntityAdapter adapter, int adresse1, int adresse2, short mandant) 
		{
			// Defaults to a normal read; pass true to the overload below to read under the
			// uncommitted snapshot level.
			return Fetch(adapter, adresse1, adresse2, mandant, false);
		}

		/// <summary>
		/// Fetch a DublettenPaareItem instance by its key
		/// </summary>
		/// <param name="adapter">EntityAdapter for data access</param>
		/// <param name="adresse1">Value for the Adresse1 primary key field</param>
		/// <param name="adresse2">Value for the Adresse2 primary key field</param>
		/// <param name="mandant">Value for the Mandant primary key field</param>
		/// <param name="uncommittedSnapshot">Is uncommitted snapshot transaction level to be used</param>
		/// <returns>Fetched DublettenPaareItem instance or null if none found</returns>
		public static DublettenPaareItem Fetch(IEntityAdapter adapter, int adresse1, int adresse2, short mandant, bool uncommittedSnapshot) 
		{
			// Every key field is added as a clause, so at most one row can match; leaving one out
			// would let the fetch hit several rows.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			parameters.AddClauseParameter(DublettenPaareItem.Adresse1FieldID, adresse1);
			parameters.AddClauseParameter(DublettenPaareItem.Adresse2FieldID, adresse2);
			parameters.AddClauseParameter(DublettenPaareItem.MandantFieldID, mandant);
			
			return DublettenPaareItem.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetch DublettenPaareItem from database. If no items is found then null is returned. 
		/// </summary>
		/// <param name="adapter">EntityAdapter for data access</param>
		/// <param name="parameters">Query clauses for fetch operation</param>
		/// <returns>Fetched DublettenPaareItem instance or null if none found</returns>
		public static DublettenPaareItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
		{
			// Returns null when no row matches, so callers must check the result before use.
			return adapter.Fetch<DublettenPaareItem>(parameters);
		}
		
		/// <summary>
		/// Delete a DublettenPaareItem instance by its key
		/// </summary>
		/// <param name="adapter">EntityAdapter for data access</param>
		/// <param name="adresse1">Value for the Adresse1 primary key field</param>
		/// <param name="adresse2">Value for the Adresse2 primary key field</param>
		/// <param name="mandant">Value for the Mandant primary key field</param>
		/// <returns>True if DublettenPaareItem item existed in the database and was successfully deleted</returns>
		public static bool Delete(IEntityAdapter adapter, int adresse1, int adresse2, short mandant) 
		{
			// Only the key is needed for the delete, so a bare item built from the three values
			// stands in for the row.
			DublettenPaareItem dublettenpaareitem = new DublettenPaareItem(adresse1, adresse2, mandant);
			// A missing row or a failed delete both give false; no exception reaches the caller
			// through this path.
			return adapter.TryDelete(dublettenpaareitem).IsSucceeded;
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
