/*
 * Holds one XML transfer definition keyed by SchemaID and Mandant, and acts as parent of the
 * TransferXMLSchemaItem rows that share that key. Create, the Fetch overloads and Delete work on
 * the key as in the other entity classes. RelatedTransferXMLSchema loads the child set once
 * through GetRelatedTransferXMLSchema and caches it in the base Container. UpdateConstrainedData
 * copies the parent key onto a schema child it is given.
 */
using System;
using System.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class TransferXMLItem : EntityItem
	{
		public const string SchemaIDFieldID = "SchemaID";
		public const string MandantFieldID = "Mandant";
		public const string SchemanameFieldID = "Schemaname";
		public const string SpezifikationFieldID = "Spezifikation";
		public const string TimestampFieldID = "Timestamp";

		public TransferXMLItem()
		{
		}
		//
		public TransferXMLItem(int schemaID, short mandant)
		{
			this.SchemaID = schemaID;
			this.Mandant = mandant;
		}
		//
		public TransferXMLItem(TransferXMLItem source)
		{
			// After cloning, SchemaID is set to 0, so a copy does not carry the source's schema
			// key. For example, a copy of an item with SchemaID 12 ends with SchemaID 0 and
			// whatever Mandant Clone copied.
			base.Clone(source);
			SchemaID = 0;
		}
		//
		public int SchemaID
		{
			get { return this.GetInt32(TransferXMLItem.SchemaIDFieldID); }
			set { this[TransferXMLItem.SchemaIDFieldID] = value; }
		}
		public short Mandant
		{
			get { return this.GetInt16(TransferXMLItem.MandantFieldID); }
			set { this[TransferXMLItem.MandantFieldID] = value; }
		}
		public string Schemaname
		{
			get { return this.GetNullableString(TransferXMLItem.SchemanameFieldID); }
			set { this[TransferXMLItem.SchemanameFieldID] = value; }
		}
		[HiddenForDataBinding, Browsable(false)]
		public string SchemanameValue
		{
			get { return this.GetString(TransferXMLItem.SchemanameFieldID); }
		}
		/// <summary>
		/// Unlike Schemaname, Spezifikation is read with GetString and has no nullable Value twin.
		/// </summary>
		public string Spezifikation
		{
			get { return this.GetString(TransferXMLItem.SpezifikationFieldID); }
			set { this[TransferXMLItem.SpezifikationFieldID] = value; }
		}
		[HiddenForDataBinding, Browsable(false)]
		public Byte[] Timestamp
		{
			get { return this.GetBytes(TransferXMLItem.TimestampFieldID); }
			set { this[TransferXMLItem.TimestampFieldID] = value; }
		}
		//
		//************************************************************
		//DependingProperties
		//************************************************************
		//
		public override Type EntityType
		{
			get { return typeof(TransferXMLItem); }
		}
		[TypeContained(typeof(TransferXMLSchemaItem))]
		public TransferXMLSchemaSet RelatedTransferXMLSchema
		{
			get
			{
				// The set is cached in the container under this name; a null result means it has
				// not yet been loaded for this item.
				TransferXMLSchemaSet item = (TransferXMLSchemaSet) base.Container.GetChild("RelatedTransferXMLSchema");
				if (item == null)
				{
					// The set is loaded only on first access. Later reads return the cached set
					// without querying again, so rows stored elsewhere after that point do not
					// show up here.
					item = GetRelatedTransferXMLSchema();
					// Setting Parent links the child set back to this item before it is stored in
					// the container.
					item.Parent = this;
					base.Container.AddChild("RelatedTransferXMLSchema", item);
				}
				return item;
			}
		}
		//
		//**************************************************************
		// Create
		//**************************************************************
		//
		/// <summary>
		/// Creates a new instance of TransferXMLItem 
		/// This item is not yet saved to persistent storage.
		/// To save to persistent storage, call Save() on this instance.
		/// returns: a new instance with the given keys set.!!!
		/// </summary>
		public static TransferXMLItem Create(IEntityAdapter adapter, int schemaID, short mandant)
		{
			TransferXMLItem item = new TransferXMLItem(schemaID, mandant);
			item.Adapter = adapter;
			return item;
		}
		//
		//***************************************************************
		//Fetch
		//***************************************************************
		//
		/// <summary>
		/// Fetches the TransferXMLItem with the key values 
		/// given as parameters.
		/// </summary>
		public static TransferXMLItem Fetch(IEntityAdapter adapter, int schemaID, short mandant)
		{
			return Fetch(adapter, schemaID, mandant, false);
		}
		//
		/// <summary>
		/// Fetches the TransferXMLItem with the key values 
		/// given as parameters.
		/// </summary>
		public static TransferXMLItem Fetch(IEntityAdapter adapter, int schemaID, short mandant, bool uncommittedSnapshot)
		{
			var p = new QueryParameterList();

			p.UncommittedSnapshot = uncommittedSnapshot;
			p.AddClauseParameter(SchemaIDFieldID, schemaID);
			p.AddClauseParameter(MandantFieldID, mandant);

			return Fetch(adapter, p);
		}
		//
		public static TransferXMLItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TransferXMLItem>(parameters);
		}
		//
		public static bool Delete(IEntityAdapter adapter, int schemaID, short mandant)
		{
			// Key-only instance: the adapter gets SchemaID and Mandant and nothing else, and the
			// return value is the IsSucceeded flag of TryDelete.
			TransferXMLItem item = new TransferXMLItem(schemaID, mandant);
			return adapter.TryDelete(item).IsSucceeded;
		}
		//
		//**************************************************************
		//FetchChilds
		//**************************************************************
		//
		/// <summary>
		/// Fetch all TransferXMLSchemaItems that belongs to this item.
		/// </summary>
		/// <returns> A subset that references the requesting items.</returns>
		///
		public TransferXMLSchemaSet GetRelatedTransferXMLSchema()
		{
			// A new item has no stored row yet, so an empty set is returned without a query. Any
			// other state fetches by this item's SchemaID and Mandant with the snapshot flag off.
			if(this.State == EntityDataState.New)
			{
				return new TransferXMLSchemaSet();
			}
			else
			{
				return TransferXMLSchemaSet.Fetch(this.Adapter, this.SchemaID, this.Mandant, false);
			}
		}
		/// <summary>
		/// updateconstraineddata.
		/// </summary>
		//
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			// Only TransferXMLSchemaItem children are handled, and they receive this item's
			// SchemaID and Mandant. A child built with SchemaID 7 and Mandant 2 under a parent
			// with SchemaID 3 and Mandant 1 ends with 3 and 1. Other child types are left
			// unchanged.
			if (childEntity is TransferXMLSchemaItem)
			{
				((TransferXMLSchemaItem) childEntity).SchemaID = this.SchemaID;
				((TransferXMLSchemaItem) childEntity).Mandant = this.Mandant;
				return;
			}
		}
	}
}
