using System;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Application
{
	/// <summary>
	/// Represents an Item of entity USysClass.
	/// </summary>
	[Serializable()]
	public class USysClassItem : EntityItem
	{
		#region Field IDs

		/// <summary>
		/// Field ID for field 'Class' (ClassValue).
		/// </summary>
		public const string ClassValueFieldID = "Class";

		/// <summary>
		/// Field ID for field 'ParentClass' (ParentClass).
		/// </summary>
		public const string ParentClassFieldID = "ParentClass";

		/// <summary>
		/// Field ID for field 'Caption' (Caption).
		/// </summary>
		public const string CaptionFieldID = "Caption";

		/// <summary>
		/// Field ID for field 'Device' (Device).
		/// </summary>
		public const string DeviceFieldID = "Device";

		/// <summary>
		/// Field ID for field 'Table' (Table).
		/// </summary>
		public const string TableFieldID = "Table";

		/// <summary>
		/// Field ID for field 'Clause' (Clause).
		/// </summary>
		public const string ClauseFieldID = "Clause";

		/// <summary>
		/// Field ID for field 'KeyName' (KeyName).
		/// </summary>
		public const string KeyNameFieldID = "KeyName";

		/// <summary>
		/// Field ID for field 'KeyType' (KeyType).
		/// </summary>
		public const string KeyTypeFieldID = "KeyType";

		/// <summary>
		/// Field ID for field 'KeyFormat' (KeyFormat).
		/// </summary>
		public const string KeyFormatFieldID = "KeyFormat";

		/// <summary>
		/// Field ID for field 'Lookup' (Lookup).
		/// </summary>
		public const string LookupFieldID = "Lookup";

		/// <summary>
		/// Field ID for field 'Autoindex' (Autoindex).
		/// </summary>
		public const string AutoindexFieldID = "Autoindex";

		/// <summary>
		/// Field ID for field 'SupportsActive' (SupportsActive).
		/// </summary>
		public const string SupportsActiveFieldID = "SupportsActive";

		/// <summary>
		/// Field ID for field 'UseTimestampIndex' (UseTimestampIndex).
		/// </summary>
		public const string UseTimestampIndexFieldID = "UseTimestampIndex";

		/// <summary>
		/// Field ID for field 'UserDefinedMethods' (UserDefinedMethods).
		/// </summary>
		public const string UserDefinedMethodsFieldID = "UserDefinedMethods";

		/// <summary>
		/// Field ID for field 'TreeVisible' (TreeVisible).
		/// </summary>
		public const string TreeVisibleFieldID = "TreeVisible";

		/// <summary>
		/// Field ID for field 'TreeProportion' (TreeProportion).
		/// </summary>
		public const string TreeProportionFieldID = "TreeProportion";

		/// <summary>
		/// Field ID for field 'TreeTable' (TreeTable).
		/// </summary>
		public const string TreeTableFieldID = "TreeTable";

		/// <summary>
		/// Field ID for field 'TreePersistent' (TreePersistent).
		/// </summary>
		public const string TreePersistentFieldID = "TreePersistent";

		/// <summary>
		/// Field ID for field 'TreeRequired' (TreeRequired).
		/// </summary>
		public const string TreeRequiredFieldID = "TreeRequired";

		/// <summary>
		/// Field ID for field 'FilterDialog' (FilterDialog).
		/// </summary>
		public const string FilterDialogFieldID = "FilterDialog";

		/// <summary>
		/// Field ID for field 'InputDialog' (InputDialog).
		/// </summary>
		public const string InputDialogFieldID = "InputDialog";

		/// <summary>
		/// Field ID for field 'ReportFilter' (ReportFilter).
		/// </summary>
		public const string ReportFilterFieldID = "ReportFilter";

		/// <summary>
		/// Field ID for field 'Intern' (Intern).
		/// </summary>
		public const string InternFieldID = "Intern";

		/// <summary>
		/// Field ID for field 'AdvancedSearchIndex' (AdvancedSearchIndex).
		/// </summary>
		public const string AdvancedSearchIndexFieldID = "AdvancedSearchIndex";

		/// <summary>
		/// Field ID for field 'AdvancedSearchPermission' (AdvancedSearchPermission).
		/// </summary>
		public const string AdvancedSearchPermissionFieldID = "AdvancedSearchPermission";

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
		/// Initializes a new instance of class <c>USysClassItem</c>.
		/// </summary>
		public USysClassItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of class <c>USysClassItem</c>.
		/// </summary>
		public USysClassItem(string classValue)
		{
			// Class is the whole key of this entity, so setting it alone is enough to fetch or
			// delete the row.
			this.ClassValue = classValue;
		}

		/// <summary>
		/// Initializes a new instance of class <c>USysClassItem</c>.
		/// </summary>
		public USysClassItem(USysClassItem source)
		{
			// Copies every field, including Timestamp, from the source item.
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
				// The key field is read with GetString, so this getter does not return null for a
				// missing value the way the optional fields do.
				return GetString(ClassValueFieldID);
			}
			set
			{
				this[ClassValueFieldID] = value;
			}
		}
		
		/// <summary>
		/// Provides access to field 'ParentClass' (ParentClass).
		/// </summary>
		public string ParentClass
		{
			get
			{
				// Returns null when no parent class is stored; ParentClassValue gives the
				// datatype's default instead.
				return GetNullableString(ParentClassFieldID);
			}
			set
			{
				this[ParentClassFieldID] = value;
			}
		}

		/// <summary>
		/// Provides a view of field 'ParentClass' (ParentClass). If value is null, default value of the datatype is used.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string ParentClassValue
		{
			get
			{
				return GetString(ParentClassFieldID);
			}
		}
		
		/// <summary>
		/// Provides access to field 'Caption' (Caption).
		/// </summary>
		public string Caption
		{
			get
			{
				return GetNullableString(CaptionFieldID);
			}
			set
			{
				this[CaptionFieldID] = value;
			}
		}

		/// <summary>
		/// Provides a view of field 'Caption' (Caption). If value is null, default value of the datatype is used.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string CaptionValue
		{
			get
			{
				return GetString(CaptionFieldID);
			}
		}
		
		/// <summary>
		/// Provides access to field 'Device' (Device).
		/// </summary>
		public string Device
		{
			get
			{
				return GetNullableString(DeviceFieldID);
			}
			set
			{
				this[DeviceFieldID] = value;
			}
		}

		/// <summary>
		/// Provides a view of field 'Device' (Device). If value is null, default value of the datatype is used.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string DeviceValue
		{
			get
			{
				return GetString(DeviceFieldID);
			}
		}
		
		/// <summary>
		/// Provides access to field 'Table' (Table).
		/// </summary>
		public string Table
		{
			get
			{
				return GetNullableString(TableFieldID);
			}
			set
			{
				this[TableFieldID] = value;
			}
		}

		/// <summary>
		/// Provides a view of field 'Table' (Table). If value is null, default value of the datatype is used.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string TableValue
		{
			get
			{
				return GetString(TableFieldID);
			}
		}
		
		/// <summary>
		/// Provides access to field 'Clause' (Clause).
		/// </summary>
		public string Clause
		{
			get
			{
				return GetNullableString(ClauseFieldID);
			}
			set
			{
				this[ClauseFieldID] = value;
			}
		}

		/// <summary>
		/// Provides a view of field 'Clause' (Clause). If value is null, default value of the datatype is used.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string ClauseValue
		{
			get
			{
				return GetString(ClauseFieldID);
			}
		}
		
		/// <summary>
		/// Provides access to field 'KeyName' (KeyName).
		/// </summary>
		public string KeyName
		{
			get
			{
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
				return GetString(KeyNameFieldID);
			}
		}
		
		/// <summary>
		/// Provides access to field 'KeyType' (KeyType).
		/// </summary>
		public short? KeyType
		{
			get
			{
				// A null here means no key type is stored; KeyTypeValue returns 0 in that case.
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
				return GetInt32(KeyFormatFieldID);
			}
		}
		
		/// <summary>
		/// Provides access to field 'Lookup' (Lookup).
		/// </summary>
		public string Lookup
		{
			get
			{
				return GetNullableString(LookupFieldID);
			}
			set
			{
				this[LookupFieldID] = value;
			}
		}

		/// <summary>
		/// Provides a view of field 'Lookup' (Lookup). If value is null, default value of the datatype is used.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string LookupValue
		{
			get
			{
				return GetString(LookupFieldID);
			}
		}
		
		/// <summary>
		/// Provides access to field 'Autoindex' (Autoindex).
		/// </summary>
		public bool Autoindex
		{
			get
			{
				// Flags are stored as a short; any non-zero value, not only -1, reads back as
				// true.
				return Convert.ToBoolean(GetInt16(AutoindexFieldID));
			}
			set
			{
				// True is written as -1 and false as 0, the same encoding used by every other flag
				// in these entities.
				if (value)
				{
					this[AutoindexFieldID] = (short)-1;
				}
				else
				{
					this[AutoindexFieldID] = (short)0;
				}
			}
		}
		
		/// <summary>
		/// Provides access to field 'SupportsActive' (SupportsActive).
		/// </summary>
		public bool SupportsActive
		{
			get
			{
				return Convert.ToBoolean(GetInt16(SupportsActiveFieldID));
			}
			set
			{
				if (value)
				{
					this[SupportsActiveFieldID] = (short)-1;
				}
				else
				{
					this[SupportsActiveFieldID] = (short)0;
				}
			}
		}
		
		/// <summary>
		/// Provides access to field 'UseTimestampIndex' (UseTimestampIndex).
		/// </summary>
		public bool UseTimestampIndex
		{
			get
			{
				return Convert.ToBoolean(GetInt16(UseTimestampIndexFieldID));
			}
			set
			{
				if (value)
				{
					this[UseTimestampIndexFieldID] = (short)-1;
				}
				else
				{
					this[UseTimestampIndexFieldID] = (short)0;
				}
			}
		}
		
		/// <summary>
		/// Provides access to field 'UserDefinedMethods' (UserDefinedMethods).
		/// </summary>
		public bool UserDefinedMethods
		{
			get
			{
				return Convert.ToBoolean(GetInt16(UserDefinedMethodsFieldID));
			}
			set
			{
				if (value)
				{
					this[UserDefinedMethodsFieldID] = (short)-1;
				}
				else
				{
					this[UserDefinedMethodsFieldID] = (short)0;
				}
			}
		}
		
		/// <summary>
		/// Provides access to field 'TreeVisible' (TreeVisible).
		/// </summary>
		public bool TreeVisible
		{
			get
			{
				return Convert.ToBoolean(GetInt16(TreeVisibleFieldID));
			}
			set
			{
				if (value)
				{
					this[TreeVisibleFieldID] = (short)-1;
				}
				else
				{
					this[TreeVisibleFieldID] = (short)0;
				}
			}
		}
		
		/// <summary>
		/// Provides access to field 'TreeProportion' (TreeProportion).
		/// </summary>
		public short? TreeProportion
		{
			get
			{
				// Returns null when no proportion is stored; TreeProportionValue reads the same
				// field but returns 0 instead.
				return GetNullableInt16(TreeProportionFieldID);
			}
			set
			{
				this[TreeProportionFieldID] = value;
			}
		}

		/// <summary>
		/// Provides a view of field 'TreeProportion' (TreeProportion). If value is null, default value of the datatype is used.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public short TreeProportionValue
		{
			get
			{
				return GetInt16(TreeProportionFieldID);
			}
		}
		
		/// <summary>
		/// Provides access to field 'TreeTable' (TreeTable).
		/// </summary>
		public string TreeTable
		{
			get
			{
				return GetNullableString(TreeTableFieldID);
			}
			set
			{
				this[TreeTableFieldID] = value;
			}
		}

		/// <summary>
		/// Provides a view of field 'TreeTable' (TreeTable). If value is null, default value of the datatype is used.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string TreeTableValue
		{
			get
			{
				return GetString(TreeTableFieldID);
			}
		}
		
		/// <summary>
		/// Provides access to field 'TreePersistent' (TreePersistent).
		/// </summary>
		public bool TreePersistent
		{
			get
			{
				return Convert.ToBoolean(GetInt16(TreePersistentFieldID));
			}
			set
			{
				if (value)
				{
					this[TreePersistentFieldID] = (short)-1;
				}
				else
				{
					this[TreePersistentFieldID] = (short)0;
				}
			}
		}
		
		/// <summary>
		/// Provides access to field 'TreeRequired' (TreeRequired).
		/// </summary>
		public bool TreeRequired
		{
			get
			{
				return Convert.ToBoolean(GetInt16(TreeRequiredFieldID));
			}
			set
			{
				if (value)
				{
					this[TreeRequiredFieldID] = (short)-1;
				}
				else
				{
					this[TreeRequiredFieldID] = (short)0;
				}
			}
		}
		
		/// <summary>
		/// Provides access to field 'FilterDialog' (FilterDialog).
		/// </summary>
		public string FilterDialog
		{
			get
			{
				return GetNullableString(FilterDialogFieldID);
			}
			set
			{
				this[FilterDialogFieldID] = value;
			}
		}

		/// <summary>
		/// Provides a view of field 'FilterDialog' (FilterDialog). If value is null, default value of the datatype is used.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string FilterDialogValue
		{
			get
			{
				return GetString(FilterDialogFieldID);
			}
		}
		
		/// <summary>
		/// Provides access to field 'InputDialog' (InputDialog).
		/// </summary>
		public string InputDialog
		{
			get
			{
				return GetNullableString(InputDialogFieldID);
			}
			set
			{
				this[InputDialogFieldID] = value;
			}
		}

		/// <summary>
		/// Provides a view of field 'InputDialog' (InputDialog). If value is null, default value of the datatype is used.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string InputDialogValue
		{
			get
			{
				return GetString(InputDialogFieldID);
			}
		}
		
		/// <summary>
		/// Provides access to field 'ReportFilter' (ReportFilter).
		/// </summary>
		public bool ReportFilter
		{
			get
			{
				// Unlike the nearby string fields, ReportFilter is a flag stored as a short, with
				// -1 for true and 0 for false.
				return Convert.ToBoolean(GetInt16(ReportFilterFieldID));
			}
			set
			{
				if (value)
				{
					this[ReportFilterFieldID] = (short)-1;
				}
				else
				{
					this[ReportFilterFieldID] = (short)0;
				}
			}
		}
		
		/// <summary>
		/// Provides access to field 'Intern' (Intern).
		/// </summary>
		public short? Intern
		{
			get
			{
				// Intern is a nullable short rather than a flag, so it can hold values other than
				// -1 and 0.
				return GetNullableInt16(InternFieldID);
			}
			set
			{
				this[InternFieldID] = value;
			}
		}

		/// <summary>
		/// Provides a view of field 'Intern' (Intern). If value is null, default value of the datatype is used.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public short InternValue
		{
			get
			{
				return GetInt16(InternFieldID);
			}
		}
		
		/// <summary>
		/// Provides access to field 'AdvancedSearchIndex' (AdvancedSearchIndex).
		/// </summary>
		public int? AdvancedSearchIndex
		{
			get
			{
				// Returns null when no search index is stored; AdvancedSearchIndexValue returns 0
				// instead.
				return GetNullableInt32(AdvancedSearchIndexFieldID);
			}
			set
			{
				this[AdvancedSearchIndexFieldID] = value;
			}
		}

		/// <summary>
		/// Provides a view of field 'AdvancedSearchIndex' (AdvancedSearchIndex). If value is null, default value of the datatype is used.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public int AdvancedSearchIndexValue
		{
			get
			{
				return GetInt32(AdvancedSearchIndexFieldID);
			}
		}
		
		/// <summary>
		/// Provides access to field 'AdvancedSearchPermission' (AdvancedSearchPermission).
		/// </summary>
		public string AdvancedSearchPermission
		{
			get
			{
				return GetNullableString(AdvancedSearchPermissionFieldID);
			}
			set
			{
				this[AdvancedSearchPermissionFieldID] = value;
			}
		}

		/// <summary>
		/// Provides a view of field 'AdvancedSearchPermission' (AdvancedSearchPermission). If value is null, default value of the datatype is used.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string AdvancedSearchPermissionValue
		{
			get
			{
				return GetString(AdvancedSearchPermissionFieldID);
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
				return typeof(USysClassItem);
			}
		}
		#endregion

		#region Create methods

		/// <summary>
		/// Creates a new instance and sets the provided entity adapter.
		/// </summary>
		/// <param name="adapter">The entity adapter instance.</param> 
		public static USysClassItem Create(IEntityAdapter adapter, string classValue)
		{
			// Only the key is set and nothing is read from the database; the adapter is attached
			// so later calls on the item can go through it.
			USysClassItem item = new USysClassItem(classValue);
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
		public static USysClassItem Fetch(IEntityAdapter adapter, string classValue)
		{
			// Defaults to reading committed data, the same as passing false for
			// uncommittedSnapshot.
			return Fetch(adapter, classValue, false);
		}

		/// <summary>
		/// Fetches an entity item identified by the provided key.
		/// </summary>
		/// <param name="adapter">The entity adapter instance.</param> 
		/// <param name="classValue">The value for field 'ClassValue'.</param> 
		/// <param name="uncommittedSnapshot">Indicates whether the fetch is generated against the actual database (false) or whether it is generated against an uncommitted snapshot (true). Default is actually false. For more detailed information refer to <see cref="Renlarex.OfficeLine.Data.IEntityAdapter.UncommittedSnapshot"/>.</param>
		public static USysClassItem Fetch(IEntityAdapter adapter, string classValue, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// Class is the only key field, so this one clause picks out at most one row.
			parameters.AddClauseParameter(ClassValueFieldID, classValue);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches an entity item identified by the provided key.
		/// </summary>
		/// <param name="adapter">The entity adapter instance.</param> 
		/// <param name="parameters">The query parameters, which additionally narrow the fetched data.</param>
		public static USysClassItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Whatever the adapter returns when no row matches is passed straight back to the
			// caller, unchanged.
			return adapter.Fetch<USysClassItem>(parameters);
		}

		#endregion

		#region Delete methods
		
		/// <summary>
		/// Deletes the entity item identified by the provided key.
		/// </summary>
		/// <param name="adapter">The entity adapter instance.</param> 
		/// <param name="classValue">The value for field 'ClassValue'.</param> 
		public static bool Delete(IEntityAdapter adapter, string classValue)
		{
			// A new item holding only the key tells the adapter which row to delete; no Timestamp
			// is set on it.
			USysClassItem item = new USysClassItem(classValue);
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
