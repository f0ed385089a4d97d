/*
 * Maps a record keyed by Group and TableID onto EntityItem's field store. Typed getters read
 * fields by the FieldID constants, and the indexer writes them. Nullable text fields each get a
 * second, hidden Value property that reads the same field through GetString. Static members take
 * an IEntityAdapter: Create builds an in-memory item, Fetch builds a two-clause
 * QueryParameterList, and Delete sends a key-only item to adapter.TryDelete.
 */
using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application
{
	[Serializable]
	public class USysXMLDataExchangeItem : EntityItem
	{
		#region Constructors
		public USysXMLDataExchangeItem()
		{
		}
		/// <summary>
		/// Sets both key parts, so the item can be used for Fetch-style matching or for Delete.
		/// </summary>
		public USysXMLDataExchangeItem(string group, int tableID)
		{
			this.Group = group;
			this.TableID = tableID;
		}
		
		public USysXMLDataExchangeItem( USysXMLDataExchangeItem source )
		{
			base.Clone( source );
		}
		#endregion

		#region Field Identities
		/// <summary>
		/// These strings key the field store. GroupFieldID and TableIDFieldID are also the clause
		/// names used by Fetch here and by FindItem in the set, so renaming them changes matching
		/// as well.
		/// </summary>
		public const string GroupFieldID = "Group";
		public const string TableIDFieldID = "TableID";
		public const string TableNameFieldID = "TableName";
		public const string ParentTableIDsFieldID = "ParentTableIDs";
		public const string ExportFieldListFieldID = "ExportFieldList";
		public const string ImportFieldListFieldID = "ImportFieldList";
		public const string ImportFieldValuesFieldID = "ImportFieldValues";
		public const string ExportFilterFieldID = "ExportFilter";
		public const string FKFieldListFieldID = "FKFieldList";
		public const string FKFieldListParentFieldID = "FKFieldListParent";
		public const string USysSignatureFieldID = "USysSignature";
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Properties
		/// <summary>
		/// Group, TableID, TableName, ExportFieldList, ImportFieldList and ImportFieldValues are
		/// read with non-nullable getters and have no separate Value property. Only the fields read
		/// through GetNullableString have one.
		/// </summary>
		public string Group
		{
			get { return this.GetString( GroupFieldID ); }
			set { this[ GroupFieldID ] = value; }
		}

		public int TableID
		{
			get { return this.GetInt32( TableIDFieldID ); }
			set { this[ TableIDFieldID ] = value; }
		}

		public string TableName
		{
			get { return this.GetString( TableNameFieldID ); }
			set { this[ TableNameFieldID ] = value; }
		}

		public string ParentTableIDs
		{
			get { return this.GetNullableString( ParentTableIDsFieldID ); }
			set { this[ ParentTableIDsFieldID ] = value; }
		}

		/// <summary>
		/// Reads the same field as ParentTableIDs through GetString instead of GetNullableString.
		/// The attributes keep it out of data binding and property grids.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ParentTableIDsValue
		{
			get { return this.GetString( ParentTableIDsFieldID ); }
		}

		public string ExportFieldList
		{
			get { return this.GetString( ExportFieldListFieldID ); }
			set { this[ ExportFieldListFieldID ] = value; }
		}

		public string ImportFieldList
		{
			get { return this.GetString( ImportFieldListFieldID ); }
			set { this[ ImportFieldListFieldID ] = value; }
		}

		public string ImportFieldValues
		{
			get { return this.GetString( ImportFieldValuesFieldID ); }
			set { this[ ImportFieldValuesFieldID ] = value; }
		}

		public string ExportFilter
		{
			get { return this.GetNullableString( ExportFilterFieldID ); }
			set { this[ ExportFilterFieldID ] = value; }
		}

		/// <summary>
		/// Companion to ExportFilter. It reads the field through GetString and has no setter, so
		/// writes go through ExportFilter.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ExportFilterValue
		{
			get { return this.GetString( ExportFilterFieldID ); }
		}

		public string FKFieldList
		{
			get { return this.GetNullableString( FKFieldListFieldID ); }
			set { this[ FKFieldListFieldID ] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public string FKFieldListValue
		{
			get { return this.GetString( FKFieldListFieldID ); }
		}

		public string FKFieldListParent
		{
			get { return this.GetNullableString( FKFieldListParentFieldID ); }
			set { this[ FKFieldListParentFieldID ] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public string FKFieldListParentValue
		{
			get { return this.GetString( FKFieldListParentFieldID ); }
		}

		public string USysSignature
		{
			get { return this.GetNullableString( USysSignatureFieldID ); }
			set { this[ USysSignatureFieldID ] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public string USysSignatureValue
		{
			get { return this.GetString( USysSignatureFieldID ); }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get { return this.GetBytes( TimestampFieldID ); }
			set { this[ TimestampFieldID ] = value; }
		}

		#endregion

		#region Overrides
		public override Type EntityType
		{
			get { return typeof( USysXMLDataExchangeItem ); }
		}
		#endregion

		#region CRUD Operations
		/// <summary>
		/// The new item holds only Group and TableID and is not sent to the adapter here.
		/// </summary>
		public static USysXMLDataExchangeItem Create(IEntityAdapter adapter, string group, int tableID)
		{
			USysXMLDataExchangeItem item = new USysXMLDataExchangeItem( group, tableID );
			item.Adapter = adapter;
			return item;
		}

		public static USysXMLDataExchangeItem Fetch(IEntityAdapter adapter, string group, int tableID)
		{
			return USysXMLDataExchangeItem.Fetch( adapter, group, tableID, false );
		}

		/// <summary>
		/// Both key parts become clause parameters. For example, group "G" and tableID 7 produce
		/// the clauses Group = "G" and TableID = 7, and the snapshot flag travels on the same list.
		/// </summary>
		public static USysXMLDataExchangeItem Fetch(IEntityAdapter adapter, string group, int tableID, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter( USysXMLDataExchangeItem.GroupFieldID, group );
			parameters.AddClauseParameter( USysXMLDataExchangeItem.TableIDFieldID, tableID );
			return USysXMLDataExchangeItem.Fetch( adapter, parameters );
		}

		public static USysXMLDataExchangeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysXMLDataExchangeItem>( parameters );
		}

		/// <summary>
		/// Builds a throwaway item from the two key parts and returns adapter.TryDelete's
		/// IsSucceeded.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, string group, int tableID)
		{
			USysXMLDataExchangeItem entityItem = new USysXMLDataExchangeItem( group, tableID );
			return adapter.TryDelete( entityItem ).IsSucceeded;
		}
		#endregion

		/// <summary>
		/// The body is empty, so no child entity is handled here.
		/// </summary>
		protected override void UpdateConstrainedData( IEntityItem childEntity )
		{
		} // Method: UpdateConstrainedData
	} // Class: USysXMLDataExchangeItem
} // Namespace: Renlarex.OfficeLine.Data.Entities.Application
