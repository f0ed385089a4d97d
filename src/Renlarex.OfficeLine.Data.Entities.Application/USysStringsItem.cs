using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application
{
	/// <summary>
	/// 
	/// <para>Represents a record of the USysStrings data table in the OfficeLine Application database.</para>
	/// <para>Class description: based on EntityItem.</para>
	/// </summary>
	[SerializableAttribute()]
	public class USysStringsItem : EntityItem
	{
		#region FieldID Definitions

		/// <summary>
		/// Field identifier for Property Resource des Strings. char(15) Allow DBNull: False.
		/// </summary>
		public const string ResourceFieldID = "Resource";
		/// <summary>
		/// Field identifier for Property ID des Strings. int Allow DBNull: False.
		/// </summary>
		public const string IDFieldID = "ID";
		/// <summary>
		/// Field identifier for Property String des Strings. char(160) Allow DBNull: True.
		/// </summary>
		public const string StringFieldID = "String";
		/// <summary>
		/// Field identifier for Property Timestamp des Strings. timestamp Allow DBNull: True.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion


		#region Constructors

		/// <summary>
		/// Initializes a new empty instance of the USysStringsItem class.
		/// </summary>
		public USysStringsItem()
			: base()
		{
		}

		/// <summary>
		/// Initializes a new instance of the USysStringsItem class that contains the given data.
		/// </summary>
		/// <param name="resource">The initial value for Property Resource.</param>
		/// <param name="iD">The initial value for Property ID.</param>
		public USysStringsItem(string resource, int iD)
		{
			// Resource and ID together form the key.
			Resource = resource;
			ID = iD;
		}

		/// <summary>
		/// Initializes a new instance of the USysStringsItem class that contains the given data.
		/// </summary>
		/// <param name="source">A source entity for cloning.</param>
		public USysStringsItem(USysStringsItem source)
		{
			// The fields are copied from source by the base Clone.
			Clone(source);
		}

		#endregion

		#region Properties

		/// <summary>
		/// 
		/// <para>Gets or sets the Resource of this String.</para>
		/// <para>Property description: Ressource</para>
		/// </summary>
		public string Resource
		{
			get { return GetString(ResourceFieldID); }
			set { this[ResourceFieldID] = value; }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the ID of this String.</para>
		/// <para>Property description: Schlüssel</para>
		/// </summary>
		public int ID
		{
			get { return GetInt32(IDFieldID); }
			set { this[IDFieldID] = value; }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the String of this String.</para>
		/// <para>Property description: Nullable property for Feld String.</para>
		/// </summary>
		public string String
		{
			// The text column String allows DBNull; StringValue reads it as a plain string.
			get { return GetNullableString(StringFieldID); }
			set { this[StringFieldID] = value; }
		}

		/// <summary>
		/// 
		/// <para>ReadOnly Property for Feld String. (Container class: HiddenForDataBinding)</para>
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string StringValue
		{
			get { return GetString(StringFieldID); }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the Timestamp of this String.</para>
		/// <para>Property description: automatische Zeitmarke</para>
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp
		{
			// Row version set by the database; hidden from binding.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion

		#region Type Specific

		/// <summary>
		/// 
		/// <para>Returns the runtime type of this EntityItem instance.</para>
		/// <para>Method description: Implements EntityItem.EntityType.</para>
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(USysStringsItem); }
		}


		/// <summary>
		/// Creates a new bound instance of the USysStringsItem class.
		/// </summary>
		public static USysStringsItem Create(IEntityAdapter adapter, string resource, int iD)
		{
			// Only binds the adapter; nothing is written until the adapter saves it.
			USysStringsItem item = new USysStringsItem(resource, iD);
			item.Adapter = adapter;
			return item;
		}

		/// <summary>
		/// Retrieves a single instance of the USysStringsItem type.
		/// </summary>
		public static USysStringsItem Fetch(IEntityAdapter adapter, string resource, int iD)
		{
			// Reads committed data by default.
			return USysStringsItem.Fetch(adapter,resource, iD, false);
		}

		/// <summary>
		/// Retrieves a single instance of the USysStringsItem type.
		/// </summary>
		public static USysStringsItem Fetch(IEntityAdapter adapter, string resource, int iD, bool uncommittedSnapshot)
		{
			QueryParameterList qpl = new QueryParameterList();
			qpl.UncommittedSnapshot = uncommittedSnapshot;
			qpl.AddClauseParameter(ResourceFieldID, resource);
			qpl.AddClauseParameter(IDFieldID, iD);
			return USysStringsItem.Fetch(adapter, qpl);
		}

		/// <summary>
		/// Retrieves a single instance of the USysStringsItem type.
		/// </summary>
		public static USysStringsItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysStringsItem>(parameters);
		}

		/// <summary>
		/// Deletes the Strings instance instance identified by the given key values.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, string resource, int iD)
		{
			// A bare key-only item is enough for the delete.
			USysStringsItem item = new USysStringsItem(resource, iD);
			// Returns false when the delete does not succeed instead of throwing.
			return adapter.TryDelete(item).IsSucceeded;
		}

		/// <summary>
		/// 
		/// <para>Keeps local data constraints synchronized for a given child.</para>
		/// <para>Method description: Overrides EntityItem.UpdateConstrainedData.</para>
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion

	}
}
