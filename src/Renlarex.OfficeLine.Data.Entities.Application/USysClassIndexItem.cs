using System;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Application
{
	/// <summary>
	/// Represents an Item of entity USysClassIndex.
	/// </summary>
	[Serializable()]
	public class USysClassIndexItem : EntityItem
	{
		#region Field IDs

		/// <summary>
		/// Field ID for field 'Class' (ClassValue).
		/// </summary>
		public const string ClassValueFieldID = "Class";

		/// <summary>
		/// Field ID for field 'Index' (Index).
		/// </summary>
		public const string IndexFieldID = "Index";

		/// <summary>
		/// Field ID for field 'KeyName' (KeyName).
		/// </summary>
		public const string KeyNameFieldID = "KeyName";

		/// <summary>
		/// Field ID for field 'KeyForeignTable' (KeyForeignTable).
		/// </summary>
		public const string KeyForeignTableFieldID = "KeyForeignTable";

		/// <summary>
		/// Field ID for field 'KeyDescription' (KeyDescription).
		/// </summary>
		public const string KeyDescriptionFieldID = "KeyDescription";

		/// <summary>
		/// Field ID for field 'KeyType' (KeyType).
		/// </summary>
		public const string KeyTypeFieldID = "KeyType";

		/// <summary>
		/// Field ID for field 'KeyFormat' (KeyFormat).
		/// </summary>
		public const string KeyFormatFieldID = "KeyFormat";

		/// <summary>
		/// Field ID for field 'KeyShortCuts' (KeyShortCuts).
		/// </summary>
		public const string KeyShortCutsFieldID = "KeyShortCuts";

		/// <summary>
		/// Field ID for field 'DefaultSearchPossible' (DefaultSearchPossible).
		/// </summary>
		public const string DefaultSearchPossibleFieldID = "DefaultSearchPossible";

		/// <summary>
		/// Field ID for field 'ForeignTable' (ForeignTable).
		/// </summary>
		public const string ForeignTableFieldID = "ForeignTable";

		/// <summary>
		/// Field ID for field 'ForeignTableJoin' (ForeignTableJoin).
		/// </summary>
		public const string ForeignTableJoinFieldID = "ForeignTableJoin";

		/// <summary>
		/// Field ID for field 'ForeignTableClause' (ForeignTableClause).
		/// </summary>
		public const string ForeignTableClauseFieldID = "ForeignTableClause";

		/// <summary>
		/// Field ID for field 'ForeignTable2' (ForeignTable2).
		/// </summary>
		public const string ForeignTable2FieldID = "ForeignTable2";

		/// <summary>
		/// Field ID for field 'ForeignTableJoin2' (ForeignTableJoin2).
		/// </summary>
		public const string ForeignTableJoin2FieldID = "ForeignTableJoin2";

		/// <summary>
		/// Field ID for field 'ForeignTableClause2' (ForeignTableClause2).
		/// </summary>
		public const string ForeignTableClause2FieldID = "ForeignTableClause2";

		/// <summary>
		/// Field ID for field 'RowSourceColumns' (RowSourceColumns).
		/// </summary>
		public const string RowSourceColumnsFieldID = "RowSourceColumns";

		/// <summary>
		/// Field ID for field 'RowSourceOrder' (RowSourceOrder).
		/// </summary>
		public const string RowSourceOrderFieldID = "RowSourceOrder";

		/// <summary>
		/// Field ID for field 'ColumnWidths' (ColumnWidths).
		/// </summary>
		public const string ColumnWidthsFieldID = "ColumnWidths";

		/// <summary>
		/// Field ID for field 'ColumnFormats' (ColumnFormats).
		/// </summary>
		public const string ColumnFormatsFieldID = "ColumnFormats";

		/// <summary>
		/// Field ID for field 'ColumnHeads' (ColumnHeads).
		/// </summary>
		public const string ColumnHeadsFieldID = "ColumnHeads";

		/// <summary>
		/// Field ID for field 'ColumnCount' (ColumnCount).
		/// </summary>
		public const string ColumnCountFieldID = "ColumnCount";

		/// <summary>
		/// Field ID for field 'BoundColumn' (BoundColumn).
		/// </summary>
		public const string BoundColumnFieldID = "BoundColumn";

		/// <summary>
		/// Field ID for field 'LookupColumn' (LookupColumn).
		/// </summary>
		public const string LookupColumnFieldID = "LookupColumn";

		/// <summary>
		/// Field ID for field 'WhereClause' (WhereClause).
		/// </summary>
		public const string WhereClauseFieldID = "WhereClause";

		/// <summary>
		/// Field ID for field 'USysSignature' (USysSignature).
		/// </summary>
		public const string USysSignatureFieldID = "USysSignature";

		/// <summary>
		/// Field ID for field 'Timestamp' (Timestamp).
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#region Constructors

		/// <summary>
		/// Initializes a new instance of class <c>USysClassIndexItem</c>.
		/// </summary>
		public USysClassIndexItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of class <c>USysClassIndexItem</c>.
		/// </summary>
		public USysClassIndexItem(string classValue, int index)
		{
			// Class and Index together form the key that Fetch, Delete and FindItem look up by, so
			// this constructor is the only one that yields an item those methods can identify.
			this.ClassValue = classValue;
			this.Index = index;
		}

		/// <summary>
		/// Initializes a new instance of class <c>USysClassIndexItem</c>.
		/// </summary>
		public USysClassIndexItem(USysClassIndexItem source)
		{
			// Copies every field from source, so the new item carries the same key and Timestamp
			// as the original.
			Clone(source);
		}

		#endregion

		#region Public properties

		/// <summary>
		/// Provides access to field 'Class' (ClassValue).
		/// </summary>
		public string ClassValue
		{
			get
			{
				// The key field is read with GetString rather than GetNullableString, so it never
				// exposes null the way the optional fields below can.
				return GetString(ClassValueFieldID);
			}
			set
			{
				this[ClassValueFieldID] = value;
			}
		}
		
		/// <summary>
		/// Provides access to field 'Index' (Index).
		/// </summary>
		public int Index
		{
			get
			{
				// Index is part of the key and is read as a plain int, so the getter never returns
				// null.
				return GetInt32(IndexFieldID);
			}
			set
			{
				this[IndexFieldID] = value;
			}
		}
		
		/// <summary>
		/// Provides access to field 'KeyName' (KeyName).
		/// </summary>
		public string KeyName
		{
			get
			{
				// Optional fields come in pairs: this getter returns null when the column is
				// empty, while the matching ...Value property returns the datatype's default
				// instead.
				return GetNullableString(KeyNameFieldID);
			}
			set
			{
				this[KeyNameFieldID] = value;
			}
		}

		/// <summary>
		/// Provides a view of field 'KeyName' (KeyName). If value is null, default value of the datatype is used.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string KeyNameValue
		{
			get
			{
				// Use this view when a missing KeyName should read as a default string rather than
				// null; it is read-only, so all writes go through KeyName.
				return GetString(KeyNameFieldID);
			}
		}
		
		/// <summary>
		/// Provides access to field 'KeyForeignTable' (KeyForeignTable).
		/// </summary>
		public string KeyForeignTable
		{
			get
			{
				return GetNullableString(KeyForeignTableFieldID);
			}
			set
			{
				this[KeyForeignTableFieldID] = value;
			}
		}

		/// <summary>
		/// Provides a view of field 'KeyForeignTable' (KeyForeignTable). If value is null, default value of the datatype is used.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string KeyForeignTableValue
		{
			get
			{
				return GetString(KeyForeignTableFieldID);
			}
		}
		
		/// <summary>
		/// Provides access to field 'KeyDescription' (KeyDescription).
		/// </summary>
		public string KeyDescription
		{
			get
			{
				return GetNullableString(KeyDescriptionFieldID);
			}
			set
			{
				this[KeyDescriptionFieldID] = value;
			}
		}

		/// <summary>
		/// Provides a view of field 'KeyDescription' (KeyDescription). If value is null, default value of the datatype is used.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string KeyDescriptionValue
		{
			get
			{
				return GetString(KeyDescriptionFieldID);
			}
		}
		
		/// <summary>
		/// Provides access to field 'KeyType' (KeyType).
		/// </summary>
		public short? KeyType
		{
			get
			{
				// A null here means no key type is stored; KeyTypeValue reads the same field but
				// turns null into 0.
				return GetNullableInt16(KeyTypeFieldID);
			}
			set
			{
				this[KeyTypeFieldID] = value;
			}
		}

		/// <summary>
		/// Provides a view of field 'KeyType' (KeyType). If value is null, default value of the datatype is used.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public short KeyTypeValue
		{
			get
			{
				// Returns 0 when KeyType is null, so a stored 0 and a missing value cannot be told
				// apart through this property.
				return GetInt16(KeyTypeFieldID);
			}
		}
		
		/// <summary>
		/// Provides access to field 'KeyFormat' (KeyFormat).
		/// </summary>
		public int? KeyFormat
		{
			get
			{
				return GetNullableInt32(KeyFormatFieldID);
			}
			set
			{
				this[KeyFormatFieldID] = value;
			}
		}

		/// <summary>
		/// Provides a view of field 'KeyFormat' (KeyFormat). If value is null, default value of the datatype is used.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public int KeyFormatValue
		{
			get
			{
				// Returns 0 when KeyFormat is null, so a stored 0 and a missing value look the
				// same through this view.
				return GetInt32(KeyFormatFieldID);
			}
		}
		
		/// <summary>
		/// Provides access to field 'KeyShortCuts' (KeyShortCuts).
		/// </summary>
		public string KeyShortCuts
		{
			get
			{
				return GetNullableString(KeyShortCutsFieldID);
			}
			set
			{
				this[KeyShortCutsFieldID] = value;
			}
		}

		/// <summary>
		/// Provides a view of field 'KeyShortCuts' (KeyShortCuts). If value is null, default value of the datatype is used.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string KeyShortCutsValue
		{
			get
			{
				return GetString(KeyShortCutsFieldID);
			}
		}
		
		/// <summary>
		/// Provides access to field 'DefaultSearchPossible' (DefaultSearchPossible).
		/// </summary>
		public bool DefaultSearchPossible
		{
			get
			{
				// The flag is stored as a short and Convert.ToBoolean treats any non-zero value as
				// true, so -1, 1 or any other non-zero number all read back as true.
				return Convert.ToBoolean(GetInt16(DefaultSearchPossibleFieldID));
			}
			set
			{
				// True is written as -1 and false as 0, so other readers of the column that test
				// for -1 keep working; writing 1 would still read back as true here but could
				// break those readers.
				if (value)
				{
					this[DefaultSearchPossibleFieldID] = (short)-1;
				}
				else
				{
					this[DefaultSearchPossibleFieldID] = (short)0;
				}
			}
		}
		
		/// <summary>
		/// Provides access to field 'ForeignTable' (ForeignTable).
		/// </summary>
		public string ForeignTable
		{
			get
			{
				return GetNullableString(ForeignTableFieldID);
			}
			set
			{
				this[ForeignTableFieldID] = value;
			}
		}

		/// <summary>
		/// Provides a view of field 'ForeignTable' (ForeignTable). If value is null, default value of the datatype is used.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string ForeignTableValue
		{
			get
			{
				return GetString(ForeignTableFieldID);
			}
		}
		
		/// <summary>
		/// Provides access to field 'ForeignTableJoin' (ForeignTableJoin).
		/// </summary>
		public string ForeignTableJoin
		{
			get
			{
				return GetNullableString(ForeignTableJoinFieldID);
			}
			set
			{
				this[ForeignTableJoinFieldID] = value;
			}
		}

		/// <summary>
		/// Provides a view of field 'ForeignTableJoin' (ForeignTableJoin). If value is null, default value of the datatype is used.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string ForeignTableJoinValue
		{
			get
			{
				return GetString(ForeignTableJoinFieldID);
			}
		}
		
		/// <summary>
		/// Provides access to field 'ForeignTableClause' (ForeignTableClause).
		/// </summary>
		public string ForeignTableClause
		{
			get
			{
				return GetNullableString(ForeignTableClauseFieldID);
			}
			set
			{
				this[ForeignTableClauseFieldID] = value;
			}
		}

		/// <summary>
		/// Provides a view of field 'ForeignTableClause' (ForeignTableClause). If value is null, default value of the datatype is used.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string ForeignTableClauseValue
		{
			get
			{
				return GetString(ForeignTableClauseFieldID);
			}
		}
		
		/// <summary>
		/// Provides access to field 'ForeignTable2' (ForeignTable2).
		/// </summary>
		public string ForeignTable2
		{
			get
			{
				return GetNullableString(ForeignTable2FieldID);
			}
			set
			{
				this[ForeignTable2FieldID] = value;
			}
		}

		/// <summary>
		/// Provides a view of field 'ForeignTable2' (ForeignTable2). If value is null, default value of the datatype is used.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string ForeignTable2Value
		{
			get
			{
				return GetString(ForeignTable2FieldID);
			}
		}
		
		/// <summary>
		/// Provides access to field 'ForeignTableJoin2' (ForeignTableJoin2).
		/// </summary>
		public string ForeignTableJoin2
		{
			get
			{
				return GetNullableString(ForeignTableJoin2FieldID);
			}
			set
			{
				this[ForeignTableJoin2FieldID] = value;
			}
		}

		/// <summary>
		/// Provides a view of field 'ForeignTableJoin2' (ForeignTableJoin2). If value is null, default value of the datatype is used.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string ForeignTableJoin2Value
		{
			get
			{
				return GetString(ForeignTableJoin2FieldID);
			}
		}
		
		/// <summary>
		/// Provides access to field 'ForeignTableClause2' (ForeignTableClause2).
		/// </summary>
		public string ForeignTableClause2
		{
			get
			{
				return GetNullableString(ForeignTableClause2FieldID);
			}
			set
			{
				this[ForeignTableClause2FieldID] = value;
			}
		}

		/// <summary>
		/// Provides a view of field 'ForeignTableClause2' (ForeignTableClause2). If value is null, default value of the datatype is used.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string ForeignTableClause2Value
		{
			get
			{
				return GetString(ForeignTableClause2FieldID);
			}
		}
		
		/// <summary>
		/// Provides access to field 'RowSourceColumns' (RowSourceColumns).
		/// </summary>
		public string RowSourceColumns
		{
			get
			{
				return GetNullableString(RowSourceColumnsFieldID);
			}
			set
			{
				this[RowSourceColumnsFieldID] = value;
			}
		}

		/// <summary>
		/// Provides a view of field 'RowSourceColumns' (RowSourceColumns). If value is null, default value of the datatype is used.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string RowSourceColumnsValue
		{
			get
			{
				return GetString(RowSourceColumnsFieldID);
			}
		}
		
		/// <summary>
		/// Provides access to field 'RowSourceOrder' (RowSourceOrder).
		/// </summary>
		public string RowSourceOrder
		{
			get
			{
				return GetNullableString(RowSourceOrderFieldID);
			}
			set
			{
				this[RowSourceOrderFieldID] = value;
			}
		}

		/// <summary>
		/// Provides a view of field 'RowSourceOrder' (RowSourceOrder). If value is null, default value of the datatype is used.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string RowSourceOrderValue
		{
			get
			{
				return GetString(RowSourceOrderFieldID);
			}
		}
		
		/// <summary>
		/// Provides access to field 'ColumnWidths' (ColumnWidths).
		/// </summary>
		public string ColumnWidths
		{
			get
			{
				return GetNullableString(ColumnWidthsFieldID);
			}
			set
			{
				this[ColumnWidthsFieldID] = value;
			}
		}

		/// <summary>
		/// Provides a view of field 'ColumnWidths' (ColumnWidths). If value is null, default value of the datatype is used.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string ColumnWidthsValue
		{
			get
			{
				return GetString(ColumnWidthsFieldID);
			}
		}
		
		/// <summary>
		/// Provides access to field 'ColumnFormats' (ColumnFormats).
		/// </summary>
		public string ColumnFormats
		{
			get
			{
				return GetNullableString(ColumnFormatsFieldID);
			}
			set
			{
				this[ColumnFormatsFieldID] = value;
			}
		}

		/// <summary>
		/// Provides a view of field 'ColumnFormats' (ColumnFormats). If value is null, default value of the datatype is used.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string ColumnFormatsValue
		{
			get
			{
				return GetString(ColumnFormatsFieldID);
			}
		}
		
		/// <summary>
		/// Provides access to field 'ColumnHeads' (ColumnHeads).
		/// </summary>
		public string ColumnHeads
		{
			get
			{
				return GetNullableString(ColumnHeadsFieldID);
			}
			set
			{
				this[ColumnHeadsFieldID] = value;
			}
		}

		/// <summary>
		/// Provides a view of field 'ColumnHeads' (ColumnHeads). If value is null, default value of the datatype is used.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string ColumnHeadsValue
		{
			get
			{
				return GetString(ColumnHeadsFieldID);
			}
		}
		
		/// <summary>
		/// Provides access to field 'ColumnCount' (ColumnCount).
		/// </summary>
		public short? ColumnCount
		{
			get
			{
				// A null ColumnCount stays null here, whereas ColumnCountValue reports it as 0.
				return GetNullableInt16(ColumnCountFieldID);
			}
			set
			{
				this[ColumnCountFieldID] = value;
			}
		}

		/// <summary>
		/// Provides a view of field 'ColumnCount' (ColumnCount). If value is null, default value of the datatype is used.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public short ColumnCountValue
		{
			get
			{
				return GetInt16(ColumnCountFieldID);
			}
		}
		
		/// <summary>
		/// Provides access to field 'BoundColumn' (BoundColumn).
		/// </summary>
		public short? BoundColumn
		{
			get
			{
				// BoundColumn and LookupColumn are short column positions; both return null when
				// unset, and their ...Value views return 0 in that case.
				return GetNullableInt16(BoundColumnFieldID);
			}
			set
			{
				this[BoundColumnFieldID] = value;
			}
		}

		/// <summary>
		/// Provides a view of field 'BoundColumn' (BoundColumn). If value is null, default value of the datatype is used.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public short BoundColumnValue
		{
			get
			{
				return GetInt16(BoundColumnFieldID);
			}
		}
		
		/// <summary>
		/// Provides access to field 'LookupColumn' (LookupColumn).
		/// </summary>
		public short? LookupColumn
		{
			get
			{
				return GetNullableInt16(LookupColumnFieldID);
			}
			set
			{
				this[LookupColumnFieldID] = value;
			}
		}

		/// <summary>
		/// Provides a view of field 'LookupColumn' (LookupColumn). If value is null, default value of the datatype is used.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public short LookupColumnValue
		{
			get
			{
				return GetInt16(LookupColumnFieldID);
			}
		}
		
		/// <summary>
		/// Provides access to field 'WhereClause' (WhereClause).
		/// </summary>
		public string WhereClause
		{
			get
			{
				return GetNullableString(WhereClauseFieldID);
			}
			set
			{
				this[WhereClauseFieldID] = value;
			}
		}

		/// <summary>
		/// Provides a view of field 'WhereClause' (WhereClause). If value is null, default value of the datatype is used.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string WhereClauseValue
		{
			get
			{
				return GetString(WhereClauseFieldID);
			}
		}
		
		/// <summary>
		/// Provides access to field 'USysSignature' (USysSignature).
		/// </summary>
		public string USysSignature
		{
			get
			{
				return GetNullableString(USysSignatureFieldID);
			}
			set
			{
				this[USysSignatureFieldID] = value;
			}
		}

		/// <summary>
		/// Provides a view of field 'USysSignature' (USysSignature). If value is null, default value of the datatype is used.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string USysSignatureValue
		{
			get
			{
				return GetString(USysSignatureFieldID);
			}
		}
		
		/// <summary>
		/// Provides access to field 'Timestamp' (Timestamp).
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public byte[] Timestamp
		{
			get
			{
				// The timestamp bytes are the row version kept for concurrency checks; it is
				// hidden from binding and browsing because it is meant to be carried along, not
				// edited.
				return GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the entity type of the item.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				// Both this item and USysClassIndexSet report USysClassIndexItem as their entity
				// type, which lets the adapter map the item and the set to the same entity.
				return typeof(USysClassIndexItem);
			}
		}
		#endregion

		#region Create methods

		/// <summary>
		/// Creates a new instance and sets the provided entity adapter.
		/// </summary>
		/// <param name="adapter">The entity adapter instance.</param> 
		public static USysClassIndexItem Create(IEntityAdapter adapter, string classValue, int index)
		{
			// Only the key is set here and nothing is read from the database; the adapter is
			// attached so that later calls on the item can go through it.
			USysClassIndexItem item = new USysClassIndexItem(classValue, index);
			item.Adapter = adapter;

			return item;
		}

		#endregion
		
		#region Fetch methods

		/// <summary>
		/// Fetches an entity item identified by the provided key.
		/// </summary>
		/// <param name="adapter">The entity adapter instance.</param> 
		/// <param name="classValue">The value for field 'ClassValue'.</param> 
		/// <param name="index">The value for field 'Index'.</param> 
		public static USysClassIndexItem Fetch(IEntityAdapter adapter, string classValue, int index)
		{
			// Defaults to reading committed data, the same as passing false for
			// uncommittedSnapshot.
			return Fetch(adapter, classValue, index, false);
		}

		/// <summary>
		/// Fetches an entity item identified by the provided key.
		/// </summary>
		/// <param name="adapter">The entity adapter instance.</param> 
		/// <param name="classValue">The value for field 'ClassValue'.</param> 
		/// <param name="index">The value for field 'Index'.</param> 
		/// <param name="uncommittedSnapshot">Indicates whether the fetch is generated against the actual database (false) or whether it is generated against an uncommitted snapshot (true). Default is actually false. For more detailed information refer to <see cref="Renlarex.OfficeLine.Data.IEntityAdapter.UncommittedSnapshot"/>.</param>
		public static USysClassIndexItem Fetch(IEntityAdapter adapter, string classValue, int index, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// Both key fields must be added, because filtering on Class alone could match several
			// index rows.
			parameters.AddClauseParameter(ClassValueFieldID, classValue);
			parameters.AddClauseParameter(IndexFieldID, index);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches an entity item identified by the provided key.
		/// </summary>
		/// <param name="adapter">The entity adapter instance.</param> 
		/// <param name="parameters">The query parameters, which additionally narrow the fetched data.</param>
		public static USysClassIndexItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Whatever the adapter returns when no row matches is passed straight back to the
			// caller, unchanged.
			return adapter.Fetch<USysClassIndexItem>(parameters);
		}

		#endregion

		#region Delete methods
		
		/// <summary>
		/// Deletes the entity item identified by the provided key.
		/// </summary>
		/// <param name="adapter">The entity adapter instance.</param> 
		/// <param name="classValue">The value for field 'ClassValue'.</param> 
		/// <param name="index">The value for field 'Index'.</param> 
		public static bool Delete(IEntityAdapter adapter, string classValue, int index)
		{
			// A new item holding only the key is enough to tell the adapter which row to delete;
			// no Timestamp is set on it.
			USysClassIndexItem item = new USysClassIndexItem(classValue, index);
			// Any failed delete, including one where no row matched, returns false rather than
			// throwing.
			return adapter.TryDelete(item).IsSucceeded;
		}

		#endregion

		#region Helper methods for relationships

		/// <summary>
		/// Updates the constrained data of the specified child entity.
		/// </summary>
		/// <param name="childEntity">The entity, whose constrained data will be updated.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion
	}
}
