using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

///--------------------------------------------------------------------------------
/// <summary>
/// Datenbanktabelle [USysClassFields]
/// Haupt-Entity
/// </summary>
///--------------------------------------------------------------------------------
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Entity for one row of [USysClassFields], keyed by Class and Field; every column is read and
	/// written through the EntityItem indexer under the column-name constants below.
	/// </summary>
	[global::System.Serializable()]
	public class USysClassFieldsItem : EntityItem 
	{
		#region  Spalten
		/// <summary>
		/// Column names as the adapter sees them; the property is named ClassValue, but the column
		/// stays "Class", so queries and criteria must use these constants rather than property
		/// names.
		/// </summary>
		public const string ClassValueFieldID = "Class";
		public const string FieldFieldID = "Field";
		public const string DescriptionFieldID = "Description";
		public const string TypeFieldID = "Type";
		public const string SizeFieldID = "Size";
		public const string MultiLineFieldID = "MultiLine";
		public const string LockedFieldID = "Locked";
		public const string ReadonlyFieldID = "Readonly";
		public const string NullableFieldID = "Nullable";
		public const string DefaultValueFieldID = "DefaultValue";
		public const string ComboBoxModeFieldID = "ComboBoxMode";
		public const string ComboBoxSourceFieldID = "ComboBoxSource";
		public const string ComboBoxLimitToListFieldID = "ComboBoxLimitToList";
		public const string LayoutTabFieldID = "LayoutTab";
		public const string LayoutLeftFieldID = "LayoutLeft";
		public const string LayoutTopFieldID = "LayoutTop";
		public const string LayoutWidthLabelFieldID = "LayoutWidthLabel";
		public const string LayoutWidthFieldFieldID = "LayoutWidthField";
		public const string LayoutHeightFieldFieldID = "LayoutHeightField";
		public const string WSIstAktivFieldID = "WSIstAktiv";
		public const string WSIstSichtbarFieldID = "WSIstSichtbar";
		public const string WSIstGeaendertFieldID = "WSIstGeaendert";
		public const string WSGuidFieldFieldID = "WSGuidField";
		public const string WSGuidComboboxSourceFieldID = "WSGuidComboboxSource";
		public const string WSValuePathFieldID = "WSValuePath";
		public const string TimestampFieldID = "Timestamp";
		#endregion
		
		#region  Konstruktoren and copy method

		/// <summary>
		/// Empty constructor for the adapter and for serialization; key columns stay unset until
		/// assigned.
		/// </summary>
		public USysClassFieldsItem()
		{
		}

		/// <summary>
		/// Sets only the two key columns, which is enough for the keyed Delete below to locate the
		/// row.
		/// </summary>
		public USysClassFieldsItem(string classValue, string field)
		{
			ClassValue = classValue;
			Field = field;
		}

		/// <summary>
		/// Copies the source item's data through Clone, so the new item starts with the same column
		/// values.
		/// </summary>
		public USysClassFieldsItem(USysClassFieldsItem source) 
		{
			Clone(source);
		}
		
		#endregion
		
		#region  Datentabellen-Eigenschaften

		public string ClassValue
		{
			get { return GetString(ClassValueFieldID); }
			set { this[ClassValueFieldID] = value; }
		}

		public string Field
		{
			get { return GetString(FieldFieldID); }
			set { this[FieldFieldID] = value; }
		}

		public string Description
		{
			// Nullable accessor; DescriptionValue below reads the same column through GetString
			// for callers that want a plain string.
			get { return GetNullableString(DescriptionFieldID); }
			set { this[DescriptionFieldID] = value; }
		}
		/// <summary>
		/// Read only property. 
		/// Not persistent, not to be used for insert or update operation
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public string DescriptionValue
		{
			get { return GetString(DescriptionFieldID); }
		}

		/// <summary>
		/// The nullable form is the one that persists; TypeValue reads the same column through
		/// GetInt16 and has no setter.
		/// </summary>
		public Int16? Type
		{
			get { return GetNullableInt16(TypeFieldID); }
			set { this[TypeFieldID] = value; }
		}
		/// <summary>
		/// Read only property. 
		/// Not persistent, not to be used for insert or update operation
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public Int16 TypeValue
		{
			get { return GetInt16(TypeFieldID); }
		}

		public Int32? Size
		{
			get { return GetNullableInt32(SizeFieldID); }
			set { this[SizeFieldID] = value; }
		}
		/// <summary>
		/// Read only property. 
		/// Not persistent, not to be used for insert or update operation
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public Int32 SizeValue
		{
			get { return GetInt32(SizeFieldID); }
		}

		/// <summary>
		/// Boolean flags are stored as Int16: -1 for true and 0 for false. Reading uses
		/// Convert.ToBoolean, so any non-zero value, including 1, reads as true.
		/// </summary>
		public bool MultiLine
		{
			get { return Convert.ToBoolean(GetInt16(MultiLineFieldID)); }
			// Writes -1 for true. Code that compares the stored value with 1 will not match rows
			// written here.
			set { if (value) this[MultiLineFieldID]=(short)(-1); else this[MultiLineFieldID]=(short)0; }
		}

		public bool Locked
		{
			get { return Convert.ToBoolean(GetInt16(LockedFieldID)); }
			set { if (value) this[LockedFieldID]=(short)(-1); else this[LockedFieldID]=(short)0; }
		}

		public bool Readonly
		{
			get { return Convert.ToBoolean(GetInt16(ReadonlyFieldID)); }
			set { if (value) this[ReadonlyFieldID]=(short)(-1); else this[ReadonlyFieldID]=(short)0; }
		}

		public bool Nullable
		{
			get { return Convert.ToBoolean(GetInt16(NullableFieldID)); }
			set { if (value) this[NullableFieldID]=(short)(-1); else this[NullableFieldID]=(short)0; }
		}

		public string DefaultValue
		{
			get { return GetNullableString(DefaultValueFieldID); }
			set { this[DefaultValueFieldID] = value; }
		}
		/// <summary>
		/// Read only property. 
		/// Not persistent, not to be used for insert or update operation
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public string DefaultValueValue
		{
			get { return GetString(DefaultValueFieldID); }
		}

		public Int16? ComboBoxMode
		{
			get { return GetNullableInt16(ComboBoxModeFieldID); }
			set { this[ComboBoxModeFieldID] = value; }
		}
		/// <summary>
		/// Read only property. 
		/// Not persistent, not to be used for insert or update operation
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public Int16 ComboBoxModeValue
		{
			get { return GetInt16(ComboBoxModeFieldID); }
		}

		public string ComboBoxSource
		{
			get { return GetNullableString(ComboBoxSourceFieldID); }
			set { this[ComboBoxSourceFieldID] = value; }
		}
		/// <summary>
		/// Read only property. 
		/// Not persistent, not to be used for insert or update operation
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public string ComboBoxSourceValue
		{
			get { return GetString(ComboBoxSourceFieldID); }
		}

		public bool ComboBoxLimitToList
		{
			get { return Convert.ToBoolean(GetInt16(ComboBoxLimitToListFieldID)); }
			set { if (value) this[ComboBoxLimitToListFieldID]=(short)(-1); else this[ComboBoxLimitToListFieldID]=(short)0; }
		}

		public Int16? LayoutTab
		{
			get { return GetNullableInt16(LayoutTabFieldID); }
			set { this[LayoutTabFieldID] = value; }
		}
		/// <summary>
		/// Read only property. 
		/// Not persistent, not to be used for insert or update operation
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public Int16 LayoutTabValue
		{
			get { return GetInt16(LayoutTabFieldID); }
		}

		public Int16? LayoutLeft
		{
			get { return GetNullableInt16(LayoutLeftFieldID); }
			set { this[LayoutLeftFieldID] = value; }
		}
		/// <summary>
		/// Read only property. 
		/// Not persistent, not to be used for insert or update operation
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public Int16 LayoutLeftValue
		{
			get { return GetInt16(LayoutLeftFieldID); }
		}

		public Int16? LayoutTop
		{
			get { return GetNullableInt16(LayoutTopFieldID); }
			set { this[LayoutTopFieldID] = value; }
		}
		/// <summary>
		/// Read only property. 
		/// Not persistent, not to be used for insert or update operation
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public Int16 LayoutTopValue
		{
			get { return GetInt16(LayoutTopFieldID); }
		}

		public Int16? LayoutWidthLabel
		{
			get { return GetNullableInt16(LayoutWidthLabelFieldID); }
			set { this[LayoutWidthLabelFieldID] = value; }
		}
		/// <summary>
		/// Read only property. 
		/// Not persistent, not to be used for insert or update operation
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public Int16 LayoutWidthLabelValue
		{
			get { return GetInt16(LayoutWidthLabelFieldID); }
		}

		public Int16? LayoutWidthField
		{
			get { return GetNullableInt16(LayoutWidthFieldFieldID); }
			set { this[LayoutWidthFieldFieldID] = value; }
		}
		/// <summary>
		/// Read only property. 
		/// Not persistent, not to be used for insert or update operation
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public Int16 LayoutWidthFieldValue
		{
			get { return GetInt16(LayoutWidthFieldFieldID); }
		}

		public Int16? LayoutHeightField
		{
			get { return GetNullableInt16(LayoutHeightFieldFieldID); }
			set { this[LayoutHeightFieldFieldID] = value; }
		}
		/// <summary>
		/// Read only property. 
		/// Not persistent, not to be used for insert or update operation
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public Int16 LayoutHeightFieldValue
		{
			get { return GetInt16(LayoutHeightFieldFieldID); }
		}

		/// <summary>
		/// The WS flags use the same -1/0 encoding as MultiLine and the other flags.
		/// </summary>
		public bool WSIstAktiv
		{
			get { return Convert.ToBoolean(GetInt16(WSIstAktivFieldID)); }
			set { if (value) this[WSIstAktivFieldID]=(short)(-1); else this[WSIstAktivFieldID]=(short)0; }
		}

		public bool WSIstSichtbar
		{
			get { return Convert.ToBoolean(GetInt16(WSIstSichtbarFieldID)); }
			set { if (value) this[WSIstSichtbarFieldID]=(short)(-1); else this[WSIstSichtbarFieldID]=(short)0; }
		}

		public bool WSIstGeaendert
		{
			get { return Convert.ToBoolean(GetInt16(WSIstGeaendertFieldID)); }
			set { if (value) this[WSIstGeaendertFieldID]=(short)(-1); else this[WSIstGeaendertFieldID]=(short)0; }
		}

		public string WSGuidField
		{
			get { return GetNullableString(WSGuidFieldFieldID); }
			set { this[WSGuidFieldFieldID] = value; }
		}
		/// <summary>
		/// Read only property. 
		/// Not persistent, not to be used for insert or update operation
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public string WSGuidFieldValue
		{
			get { return GetString(WSGuidFieldFieldID); }
		}

		public string WSGuidComboboxSource
		{
			get { return GetNullableString(WSGuidComboboxSourceFieldID); }
			set { this[WSGuidComboboxSourceFieldID] = value; }
		}
		/// <summary>
		/// Read only property. 
		/// Not persistent, not to be used for insert or update operation
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public string WSGuidComboboxSourceValue
		{
			get { return GetString(WSGuidComboboxSourceFieldID); }
		}

		public string WSValuePath
		{
			get { return GetNullableString(WSValuePathFieldID); }
			set { this[WSValuePathFieldID] = value; }
		}
		/// <summary>
		/// Read only property. 
		/// Not persistent, not to be used for insert or update operation
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public string WSValuePathValue
		{
			get { return GetString(WSValuePathFieldID); }
		}

		/// <summary>
		/// Row-version column; it is hidden from binding and browsing, and its bytes are kept as
		/// read so that a later write can send them back.
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			get { return (byte[])GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		#endregion

		/// <summary>
		/// Reports the concrete item type to the EntityItem base.
		/// </summary>
		public override Type EntityType 
		{ 
			get { return typeof(USysClassFieldsItem); }
		}

		/// <summary>
		/// Creates a new instance of the USysClassFieldsItem class
		/// </summary>
		/// <param name="adapter">Language independent layer for physical database access</param>
		/// <param name="classValue">Value of field [Class] for which to create the instance</param>
		/// <param name="field">Value of field [Field] for which to create the instance</param>		
        public static USysClassFieldsItem Create(IEntityAdapter adapter, string classValue, string field)
		{
            // The adapter is attached after construction, so the item returned here is not yet
            // stored; nothing is written until it is saved through that adapter.
            USysClassFieldsItem item = new USysClassFieldsItem(classValue, field);
			item.Adapter = adapter;
			return item;
		}

		/// <summary>
		/// Fetches one instance of the USysClassFieldsItem class
		/// </summary>
		/// <param name="adapter">Language independent layer for physical database access</param>
		/// <param name="classValue">Value of field [Class] fr which to fetch the entity</param>
		/// <param name="field">Value of field [Field] fr which to fetch the entity</param>		
		public static USysClassFieldsItem Fetch(IEntityAdapter adapter, string classValue, string field)
		{
            // Defaults uncommittedSnapshot to false.
            return Fetch(adapter, classValue, field, false);
		}

		/// <summary>
		/// Fetches one instance of the USysClassFieldsItem class
		/// </summary>
		/// <param name="adapter">Language independent layer for physical database access</param>
		/// <param name="classValue">Value of field [Class] fr which to fetch the entity</param>
		/// <param name="field">Value of field [Field] fr which to fetch the entity</param>		
		public static USysClassFieldsItem Fetch(IEntityAdapter adapter, string classValue, string field, bool uncommittedSnapshot)
		{
            QueryParameterList parameters = new QueryParameterList();
            // Decides, for this one query, whether the read uses an uncommitted snapshot.
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // Both key columns are passed as clause parameters, so the query can match at most the
            // one row with that Class and Field.
            parameters.AddClauseParameter(ClassValueFieldID, classValue);
            parameters.AddClauseParameter(FieldFieldID, field);
            return Fetch(adapter, parameters);
		}

		public static USysClassFieldsItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Lower-level entry for custom filters; what comes back when no row matches is up to
			// adapter.Fetch.
			return adapter.Fetch<USysClassFieldsItem>(parameters);
		}

		public static bool Delete(IEntityAdapter adapter, string classValue, string field)
		{
            // A new item that holds only the key is enough to delete the row, so nothing is
            // fetched first.
            USysClassFieldsItem item = new USysClassFieldsItem(
                classValue,field);
            // TryDelete reports failure through the result rather than the caller seeing it
            // directly; only IsSucceeded is returned, so the reason for a failure is lost.
            return adapter.TryDelete(item).IsSucceeded;
		}
		///--------------------------------------------------------------------------------
		/// <summary>
		/// Updates fields of this instance that might be contained 
		/// within a related entity and that are bound to the current entities primary key.
		/// </summary>
		/// <param name="childEntity">entity within which to update constrained fields</param>
		///--------------------------------------------------------------------------------		
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
}
