/*
 * Maps a record keyed by Table onto EntityItem's field store. Typed getters read fields by the
 * FieldID constants, and the indexer writes them. Static members take an IEntityAdapter: Create
 * builds an item in memory and attaches the adapter, Fetch turns the key into a
 * QueryParameterList, and Delete sends a key-only item to adapter.TryDelete.
 */
using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application
{
	[Serializable]
	public class USysTablesItem : EntityItem
	{
		#region Constructors
		public USysTablesItem()
		{
		}
		/// <summary>
		/// Chains to the parameterless constructor, then stores the key, so the new item holds only
		/// Table.
		/// </summary>
		public USysTablesItem( string table ) : this()
		{
			this.Table = table;
		}

		public USysTablesItem( USysTablesItem source )
		{
			base.Clone( source );
		}
		#endregion

		#region Field Identities
		/// <summary>
		/// Each constant is both the field-store key for its property and, for Table, the clause
		/// name in Fetch. Renaming one changes both uses.
		/// </summary>
		public const string TableFieldID = "Table";
		public const string DeviceFieldID = "Device";
		public const string RevisionFieldID = "Revision";
		public const string CountryFieldID = "Country";
		public const string LinkAtStartupFieldID = "LinkAtStartup";
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Properties
		public string Table
		{
			get { return this.GetString( TableFieldID ); }
			set { this[ TableFieldID ] = value; }
		}

		public string Device
		{
			get { return this.GetNullableString( DeviceFieldID ); }
			set { this[ DeviceFieldID ] = value; }
		}

		/// <summary>
		/// Non-nullable reading of the same Device field. The attributes keep it out of data
		/// binding and property grids.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string DeviceValue
		{
			get { return this.GetString( DeviceFieldID ); }
		}

		public short? Revision
		{
			get { return this.GetNullableInt16( RevisionFieldID ); }
			set { this[ RevisionFieldID ] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public short RevisionValue
		{
			get { return this.GetInt16( RevisionFieldID ); }
		}

		public short? Country
		{
			get { return this.GetNullableInt16( CountryFieldID ); }
			set { this[ CountryFieldID ] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public short CountryValue
		{
			get { return this.GetInt16( CountryFieldID ); }
		}

		/// <summary>
		/// Stored as a short: writing true stores -1 and writing false stores 0. Reading uses
		/// Convert.ToBoolean, so any non-zero value, for example 1 or -1, reads as true, and 0
		/// reads as false.
		/// </summary>
		public bool LinkAtStartup
		{
			get { return Convert.ToBoolean(this.GetInt16( LinkAtStartupFieldID )); }
			set { if (value) this[ LinkAtStartupFieldID ] = (short)-1; else this[ LinkAtStartupFieldID ] = (short)0; }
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
			get { return typeof( USysTablesItem ); }
		}
		#endregion

		#region CRUD Operations
		/// <summary>
		/// Nothing is sent to the adapter here; the item exists only in memory.
		/// </summary>
		public static USysTablesItem Create(IEntityAdapter adapter, string table)
		{
			USysTablesItem item = new USysTablesItem( table );
			item.Adapter = adapter;
			return item;
		}

		public static USysTablesItem Fetch(IEntityAdapter adapter, string table)
		{
			return USysTablesItem.Fetch( adapter, table, false );
		}

		/// <summary>
		/// Table is the only clause, and the snapshot flag travels on the same parameter list.
		/// </summary>
		public static USysTablesItem Fetch(IEntityAdapter adapter, string table, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter( USysTablesItem.TableFieldID, table );
			return USysTablesItem.Fetch( adapter, parameters );
		}

		public static USysTablesItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysTablesItem>( parameters );
		}

		/// <summary>
		/// Builds a throwaway item holding only the key and returns adapter.TryDelete's
		/// IsSucceeded.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, string table)
		{
			USysTablesItem entityItem = new USysTablesItem( table );
			return adapter.TryDelete( entityItem ).IsSucceeded;
		}
		#endregion

		/// <summary>
		/// The body is empty, so no child entity is handled here.
		/// </summary>
		protected override void UpdateConstrainedData( IEntityItem childEntity )
		{

		}
	} // Class: USysTablesItem
} // Namespace: Renlarex.OfficeLine.Data.Entities.Application
