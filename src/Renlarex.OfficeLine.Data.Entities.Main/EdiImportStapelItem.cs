using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents the <c>EdiImportStapel</c> entity type.
	/// </summary>
	[global::System.SerializableAttribute()]
	public class EdiImportStapelItem : EntityItem
	{
		/// <summary>
		/// Identifies the <c>Id</c> property.
		/// </summary>
		public const string IdFieldID = "Id";
		/// <summary>
		/// Identifies the <c>Mandant</c> property.
		/// </summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// Identifies the <c>Norm</c> property.
		/// </summary>
		public const string NormFieldID = "Norm";
		/// <summary>
		/// Identifies the <c>KundenNr</c> property.
		/// </summary>
		public const string KundenNrFieldID = "KundenNr";
		/// <summary>
		/// Identifies the <c>Datum</c> property.
		/// </summary>
		public const string DatumFieldID = "Datum";
		/// <summary>
		/// Identifies the <c>Adresse</c> property.
		/// </summary>
		public const string AdresseFieldID = "Adresse";
		/// <summary>
		/// Identifies the <c>Bearbeiter</c> property.
		/// </summary>
		public const string BearbeiterFieldID = "Bearbeiter";
		/// <summary>
		/// Identifies the <c>DateiName</c> property.
		/// </summary>
		public const string DateiNameFieldID = "DateiName";
		/// <summary>
		/// Identifies the <c>DateiInhalt</c> property.
		/// </summary>
		public const string DateiInhaltFieldID = "DateiInhalt";
		/// <summary>
		/// Identifies the <c>Timestamp</c> property.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		
		/// <summary>
		/// Initializes a new instance of <see cref="EdiImportStapelItem"/> class.
		/// </summary>
		public EdiImportStapelItem()
			: base()
		{
		}

		/// <summary>
		/// Initializes a new instance of <see cref="EdiImportStapelItem"/> class.
		/// </summary>
		/// <param name="id">The <c>Id</c> property value.</param>
		/// <param name="mandant">The <c>Mandant</c> property value.</param>
		public EdiImportStapelItem(int id, short mandant)
			: base()
		{
			Id = id;
			Mandant = mandant;
		}

		/// <summary>
		/// Copy constructor for making a new row from an existing batch. The copy keeps the
		/// source's Mandant and file data but gets a fresh Id.
		/// </summary>
		public EdiImportStapelItem(EdiImportStapelItem source)
			: base()
		{
			// Copies every field from the source, Id included, so the reset below must come after
			// this call or the copy would carry the source's key.
			Clone(source);
			
			// Auto key column ID is generated automatically, set it to its default to avoid unique index violation
			Id = 0;
		}
		#region Entity Properties

		/// <summary>
		/// Gets or sets a value indicating the <c>Id</c> property.
		/// </summary>
		public int Id
		{
			get { return GetInt32(IdFieldID); }
			set { this[IdFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets a value indicating the <c>Mandant</c> property.
		/// </summary>
		public short Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets a value indicating the <c>Norm</c> property.
		/// </summary>
		public string Norm
		{
			get { return GetNullableString(NormFieldID); }
			set { this[NormFieldID] = value; }
		}
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string NormValue
		{
			get { return GetString(NormFieldID); }
		}

		/// <summary>
		/// Gets or sets a value indicating the <c>KundenNr</c> property.
		/// </summary>
		public string KundenNr
		{
			get { return GetNullableString(KundenNrFieldID); }
			set { this[KundenNrFieldID] = value; }
		}
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string KundenNrValue
		{
			get { return GetString(KundenNrFieldID); }
		}

		/// <summary>
		/// Gets or sets a value indicating the <c>Datum</c> property.
		/// </summary>
		public DateTime? Datum
		{
			get { return GetNullableDateTime(DatumFieldID); }
			set { this[DatumFieldID] = value; }
		}
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public DateTime DatumValue
		{
			get { return GetDateTime(DatumFieldID); }
		}

		/// <summary>
		/// Gets or sets a value indicating the <c>Adresse</c> property.
		/// </summary>
		public int? Adresse
		{
			get { return GetNullableInt32(AdresseFieldID); }
			set { this[AdresseFieldID] = value; }
		}
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int AdresseValue
		{
			get { return GetInt32(AdresseFieldID); }
		}

		/// <summary>
		/// Gets or sets a value indicating the <c>Bearbeiter</c> property.
		/// </summary>
		public string Bearbeiter
		{
			get { return GetNullableString(BearbeiterFieldID); }
			set { this[BearbeiterFieldID] = value; }
		}
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string BearbeiterValue
		{
			get { return GetString(BearbeiterFieldID); }
		}

		/// <summary>
		/// Gets or sets a value indicating the <c>DateiName</c> property.
		/// </summary>
		public string DateiName
		{
			get { return GetNullableString(DateiNameFieldID); }
			set { this[DateiNameFieldID] = value; }
		}
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string DateiNameValue
		{
			get { return GetString(DateiNameFieldID); }
		}

		/// <summary>
		/// Gets or sets a value indicating the <c>DateiInhalt</c> property.
		/// </summary>
		public string DateiInhalt
		{
			get { return GetNullableString(DateiInhaltFieldID); }
			set { this[DateiInhaltFieldID] = value; }
		}
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string DateiInhaltValue
		{
			get { return GetString(DateiInhaltFieldID); }
		}

		/// <summary>
		/// Gets or sets a value indicating the <c>Timestamp</c> property.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		#endregion

		/// <see cref="EntityItem.EntityType"/>
		public override Type EntityType
		{
			get { return typeof(EdiImportStapelItem); }
		}

		#region Reverse Relationship Accessors

		/// <summary>
		/// Gets the <see cref="EdiImportStapelPositionenSet"/> entity collection containing entities of <see cref="EdiImportStapelPositionenItem"/> type with parent entity of type <see cref="EdiImportStapelItem"/>.
		/// </summary>
		[TypeContained(typeof(EdiImportStapelPositionenItem))]
		public EdiImportStapelPositionenSet RelatedEdiImportStapelPositionen
		{
			get
			{
				// The set is cached in the container under this name, so the first read costs one
				// query and later reads return the same instance, including any unsaved edits.
				var children = (EdiImportStapelPositionenSet)Container.GetChild("RelatedEdiImportStapelPositionen");
				if (children == null)
				{
					children = GetRelatedEdiImportStapelPositionen();
					// The parent link is set before caching so items added to the set later get
					// their key fields from this batch through UpdateConstrainedData.
					children.Parent = (IEntityItem)this;
					// The name must match the one used in GetChild above, or every read would
					// fetch again and replace the cached set.
					Container.AddChild("RelatedEdiImportStapelPositionen", children);
				}
				
				return children;
			}
		}
		#endregion
		#region Static API

		/// <summary>
		/// Creates a new instance of <see cref="EdiImportStapelItem"/> class.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> to be set as the entity data source for the created entity.</param>
		public static EdiImportStapelItem Create(IEntityAdapter adapter, int id, short mandant)
		{
			// The entity is only built in memory here with the given key. Nothing is written until
			// the adapter saves it.
			return new EdiImportStapelItem(id, mandant) { Adapter = adapter };
		}

		/// <summary>
		/// Fetches a persistent <see cref="EdiImportStapelItem"/> object under key Id, Mandant.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> to be set as the entity data source for the fetched entity. It will be queried to its main persistent store.</param>
		/// <param name="id">Specifies the Id.</param>
		/// <param name="mandant">Specifies the Mandant.</param>
		public static EdiImportStapelItem Fetch(IEntityAdapter adapter, int id, short mandant)
		{
			return Fetch(adapter, id, mandant, false);
		}

		/// <summary>
		/// Fetches a persistent <see cref="EdiImportStapelItem"/> object under key Id, Mandant.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> to be set as the entity data source for the fetched entity. It will be queried to its main persistent store.</param>
		/// <param name="id">Specifies the Id.</param>
		/// <param name="mandant">Specifies the Mandant.</param>
		/// <param name="uncommittedSnapshot">
		/// Uncommitted snapshot enables reading data without acquiring locks on the accessed objects. This means SQL Server interprets all statements as if they were running under the READ UNCOMMITTED mode.
		/// </param>
		public static EdiImportStapelItem Fetch(IEntityAdapter adapter, int id, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			// Passing true reads without taking locks, so the result may include rows from
			// transactions that are not yet committed.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(IdFieldID, id);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			// Both key parts are added because the key is Id together with Mandant, and one of
			// them alone may match more than one row.
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches a single instance of <see cref="EdiImportStapelItem"/> entity using a where query constructed from the specified <paramref name="parameters"/> list.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> to be set as the entity data source for the fetched entity. It will be queried to its main persistent store.</param>
		/// <param name="parameters">The <see cref="QueryParameterList"/> containing the constraints describing the entity.</param>
		public static EdiImportStapelItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// What this returns when no row matches is decided by the adapter, so callers should
			// not assume an exception.
			return adapter.Fetch<EdiImportStapelItem>(parameters);
		}

		/// <summary>
		/// Deletes a <see cref="EdiImportStapelItem"/> object under key Id, Mandant.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> to be set as the entity data source for the deleted entity. It will be queried to its main persistent store.</param>
		/// <param name="id">Specifies the Id.</param>
		/// <param name="mandant">Specifies the Mandant.</param>
		public static bool Delete(IEntityAdapter adapter, int id, short mandant)
		{
			// Only the key is set on this throwaway item. Deleting needs nothing else, and the
			// other fields stay at their defaults.
			var item = new EdiImportStapelItem(id, mandant);
			// Failures are reported as false instead of being thrown, so callers must check the
			// result to know whether the row is gone.
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion
		#region Related Entities Accessors

		/// <summary>
		/// Gets the reverse related <see cref="EdiImportStapelPositionenSet"/> entity collection containing entities of <see cref="EdiImportStapelPositionenItem"/> type with parent entity of type <see cref="EdiImportStapelItem"/>.
		/// </summary>
		public EdiImportStapelPositionenSet GetRelatedEdiImportStapelPositionen()
		{
			// A new batch has no stored rows yet, so an empty set is returned without asking the
			// database.
			if (State == EntityDataState.New)
				return new EdiImportStapelPositionenSet();
			
			// Children are found by this batch's Id and Mandant together, matching the two keys
			// copied into each child below.
			return EdiImportStapelPositionenSet.Fetch(Adapter, this.Id, this.Mandant, false);
		}
		#endregion
		#region Implementation Overrides

		/// <summary>
		/// Called for child entities of this batch. It copies both key parts into the child so the
		/// child refers to this batch, even when the batch's Id was only assigned after the child
		/// was added.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			if (childEntity is EdiImportStapelPositionenItem)
			{
				((EdiImportStapelPositionenItem)(object)childEntity).StapelId = this.Id;
				((EdiImportStapelPositionenItem)(object)childEntity).Mandant = this.Mandant;
			}
		}
		#endregion
	}
}
