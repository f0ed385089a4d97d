using System;
using System.ComponentModel;
using System.Data;


using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a data storage item for the PpsStlImportArbeitsplanKopf table.
	/// </summary>
	[
	Serializable()
	]
	public class PpsStlImportArbeitsplanKopfItem : EntityItem
	{
		/// <summary>
		/// Static field definition for the PlanId property.
		/// </summary>
		public const string PlanIdFieldID = "PlanId";

		/// <summary>
		/// Static field definition for the Mandant property.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// Static field definition for the Bezeichnung property.
		/// </summary>
		public const string BezeichnungFieldID = "Bezeichnung";

		/// <summary>
		/// Static field definition for the Timestamp property.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Initializes a new instance.
		/// </summary>
		public PpsStlImportArbeitsplanKopfItem()
		{
		}
		
		/// <summary>
		/// Initializes a new instance.
		/// </summary>
		/// <param name="planId">PlanId</param>
		/// <param name="mandant">Mandant</param>
		public PpsStlImportArbeitsplanKopfItem(System.Int32 planId, System.Int16 mandant)
		{
			// set primary key(s)
			PlanId = planId;
			// The key is PlanId plus Mandant, and plan numbers repeat across companies.
			Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance as a duplicate / clone of another instance.
		/// </summary>
		public PpsStlImportArbeitsplanKopfItem(PpsStlImportArbeitsplanKopfItem source) { this.Clone(source);
			// Cloning copies every field, including the key. Resetting PlanId to 0 keeps the copy
			// from pointing at the source header's row, so a save cannot overwrite the original.
			PlanId = 0;
		}
		/// <summary>
		/// Gets or sets the PlanId data member.
		/// </summary>
		public System.Int32 PlanId
		{
			get { return this.GetInt32(PpsStlImportArbeitsplanKopfItem.PlanIdFieldID); }
			set { this[PpsStlImportArbeitsplanKopfItem.PlanIdFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets the Mandant data member.
		/// </summary>
		public System.Int16 Mandant
		{
			get { return this.GetInt16(PpsStlImportArbeitsplanKopfItem.MandantFieldID); }
			set { this[PpsStlImportArbeitsplanKopfItem.MandantFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets the Bezeichnung data member.
		/// </summary>
		public System.String Bezeichnung
		{
			get { return this.GetNullableString(PpsStlImportArbeitsplanKopfItem.BezeichnungFieldID); }
			set { this[PpsStlImportArbeitsplanKopfItem.BezeichnungFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the Bezeichnung data member.  For use in (complex) data binding scenarios only.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public System.String BezeichnungValue
		{
			get { return this.GetString(PpsStlImportArbeitsplanKopfItem.BezeichnungFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the Timestamp data member.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public System.Byte[] Timestamp
		{
			get { return this.GetBytes(PpsStlImportArbeitsplanKopfItem.TimestampFieldID); }
			set { this[PpsStlImportArbeitsplanKopfItem.TimestampFieldID] = value; }
		}
		
		/// <inheritdoc />
		public override System.Type EntityType
		{
			get { return typeof(PpsStlImportArbeitsplanKopfItem); }
		}

		/// <summary>
		/// Gets an instance containing the RelatedPpsStlImportArbeitsplanPos data.  Represents the 1:N (where N >= 0) connection.
		/// </summary>
		[TypeContained(typeof(PpsStlImportArbeitsplanPosItem))]
		public PpsStlImportArbeitsplanPosSet RelatedPpsStlImportArbeitsplanPos
		{
			get
			{
				// The position set is cached in the container under this name. After the first
				// access, later reads return the same set and do not query again.
				PpsStlImportArbeitsplanPosSet relatedRecords = (PpsStlImportArbeitsplanPosSet)this.Container.GetChild("RelatedPpsStlImportArbeitsplanPos");
				if (relatedRecords == null)
				{
					// The positions are loaded lazily on first access. Changes made to the
					// database afterwards are not seen until the cached child is removed.
					relatedRecords = this.GetRelatedPpsStlImportArbeitsplanPos();
					// Parent must be set before the set is used, so that positions added to it
					// receive this header's key through UpdateConstrainedData.
					relatedRecords.Parent = this;
					this.Container.AddChild("RelatedPpsStlImportArbeitsplanPos", relatedRecords);
				}
				return relatedRecords;
			}
		}

		/// <summary>
		/// Creates a new instance.
		/// </summary>
		/// <param name="adapter">The current entity adapter.</param>
		/// <param name="planId">PlanId</param>
		/// <param name="mandant">Mandant</param>
		/// <returns>The created instance.</returns>
		public static PpsStlImportArbeitsplanKopfItem Create(IEntityAdapter adapter, System.Int32 planId, System.Int16 mandant)
		{
			PpsStlImportArbeitsplanKopfItem item = new PpsStlImportArbeitsplanKopfItem(planId, mandant);
			item.Adapter = adapter;
			return item;
		}

		/// <overloads>Fetches a new instance from the specified parameters.</overloads>
		/// <summary>
		/// Fetches a new instance from the specified parameters.
		/// </summary>
		/// <param name="adapter">The current entity adapter.</param>
		/// <param name="planId">PlanId</param>
		/// <param name="mandant">Mandant</param>
		/// <returns>The fetched instance.</returns>
		public static PpsStlImportArbeitsplanKopfItem Fetch(IEntityAdapter adapter, System.Int32 planId, System.Int16 mandant)
		{
			return Fetch(adapter, planId, mandant, false);
		}

		/// <summary>
		/// Fetches a new instance from the specified parameters.
		/// </summary>
		/// <param name="adapter">The current entity adapter.</param>
		/// <param name="planId">PlanId</param>
		/// <param name="mandant">Mandant</param>
		/// <param name="uncommittedSnapshot">Indicates whether to fetch uncommitted data (fastest) or not (safest).</param>
		/// <returns>The fetched instance.</returns>
		public static PpsStlImportArbeitsplanKopfItem Fetch(IEntityAdapter adapter, System.Int32 planId, System.Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			
			// configure fetching
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// configure predicates
			parameters.AddClauseParameter(PpsStlImportArbeitsplanKopfItem.PlanIdFieldID, planId);
			parameters.AddClauseParameter(PpsStlImportArbeitsplanKopfItem.MandantFieldID, mandant);
			
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches a new instance from the specified parameters.
		/// </summary>
		/// <param name="adapter">The current entity adapter.</param>
		/// <param name="parameters">The query parameters.</param>
		/// <returns>The fetched instance.</returns>
		public static PpsStlImportArbeitsplanKopfItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsStlImportArbeitsplanKopfItem>(parameters);
		}

		/// <summary>
		/// Deletes an instance from the specified parameters.
		/// </summary>
		/// <param name="adapter">The current entity adapter.</param>
		/// <param name="planId">PlanId</param>
		/// <param name="mandant">Mandant</param>
		/// <returns>The result of the request (true means successful and false otherwise).</returns>
		public static bool Delete(IEntityAdapter adapter, System.Int32 planId, System.Int16 mandant)
		{
			// create fresh instance for deletion (when data already were fetched)
			PpsStlImportArbeitsplanKopfItem instance = new PpsStlImportArbeitsplanKopfItem(planId, mandant);

			// The key fields alone identify the row. This returns false on failure.
			return adapter.TryDelete(instance).IsSucceeded;
		}

		/// <summary>
		/// Fetches a new instance with related records based on specific data.
		/// </summary>
		/// <returns>The fetched instance, or an empty instance, if the record currently does not yet exist in the database.</returns>
		public PpsStlImportArbeitsplanPosSet GetRelatedPpsStlImportArbeitsplanPos()
		{
			// A header that has never been filled has no valid key, so an empty set is returned
			// instead of querying with PlanId 0.
			if (this.State == EntityDataState.New)
			{
				return new PpsStlImportArbeitsplanPosSet();
			}
			// This always reads committed data (false). Positions are matched on both PlanId and
			// Mandant.
			return PpsStlImportArbeitsplanPosSet.Fetch(this.Adapter, this.PlanId, this.Mandant, false);
		}

		/// <summary>
		/// Declares special application logic to update data on parent entity (if exists).
		/// </summary>
		/// <param name="childEntity">The child entity whose changes must be reflected
		/// to parent entity.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			// constraint for 1:N type relationship (RelatedPpsStlImportArbeitsplanPos)
			if (childEntity is PpsStlImportArbeitsplanPosItem)
			{
				((PpsStlImportArbeitsplanPosItem)childEntity).PlanId = this.PlanId;
				((PpsStlImportArbeitsplanPosItem)childEntity).Mandant = this.Mandant;
				// This copies both key parts into the position so that it points at this header.
				// PlanPosId is left alone because it identifies the position itself.
				return;
			}
		}

	}
}
