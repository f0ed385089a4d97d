using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents the <c>EdiImportStapelPositionen</c> entity type.
	/// </summary>
	[global::System.SerializableAttribute()]
	public class EdiImportStapelPositionenItem : EntityItem
	{
		/// <summary>
		/// Identifies the <c>Id</c> property.
		/// </summary>
		public const string IdFieldID = "Id";
		/// <summary>
		/// Identifies the <c>StapelId</c> property.
		/// </summary>
		public const string StapelIdFieldID = "StapelId";
		/// <summary>
		/// Identifies the <c>Mandant</c> property.
		/// </summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// Identifies the <c>Satzart</c> property.
		/// </summary>
		public const string SatzartFieldID = "Satzart";
		/// <summary>
		/// Identifies the <c>KHKBelPosId</c> property.
		/// </summary>
		public const string KHKBelPosIdFieldID = "KHKBelPosId";
		/// <summary>
		/// Identifies the <c>Timestamp</c> property.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		
		/// <summary>
		/// Initializes a new instance of <see cref="EdiImportStapelPositionenItem"/> class.
		/// </summary>
		public EdiImportStapelPositionenItem()
			: base()
		{
		}

		/// <summary>
		/// Initializes a new instance of <see cref="EdiImportStapelPositionenItem"/> class.
		/// </summary>
		/// <param name="id">The <c>Id</c> property value.</param>
		public EdiImportStapelPositionenItem(int id)
			: base()
		{
			// Only Id is set. StapelId and Mandant stay null until the line is attached to a
			// batch, which fills them in.
			Id = id;
		}

		public EdiImportStapelPositionenItem(EdiImportStapelPositionenItem source)
			: base()
		{
			// Unlike the batch copy constructor, Id is not reset here, so the copy keeps the
			// source's Id.
			Clone(source);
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
		/// Gets or sets a value indicating the <c>StapelId</c> property.
		/// </summary>
		public int? StapelId
		{
			// Nullable because a line can exist before it belongs to a batch. The parent fills
			// this in through UpdateConstrainedData.
			get { return GetNullableInt32(StapelIdFieldID); }
			set { this[StapelIdFieldID] = value; }
		}
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int StapelIdValue
		{
			// GetInt32 returns a plain int even when the stored value is null. Use StapelId when
			// null has to be told apart.
			get { return GetInt32(StapelIdFieldID); }
		}

		/// <summary>
		/// Gets or sets a value indicating the <c>Mandant</c> property.
		/// </summary>
		public short? Mandant
		{
			// Filled in from the parent batch together with StapelId, so both fields together
			// point to one batch.
			get { return GetNullableInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short MandantValue
		{
			get { return GetInt16(MandantFieldID); }
		}

		/// <summary>
		/// Gets or sets a value indicating the <c>Satzart</c> property.
		/// </summary>
		public string Satzart
		{
			get { return GetNullableString(SatzartFieldID); }
			set { this[SatzartFieldID] = value; }
		}
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string SatzartValue
		{
			get { return GetString(SatzartFieldID); }
		}

		/// <summary>
		/// Gets or sets a value indicating the <c>KHKBelPosId</c> property.
		/// </summary>
		public int KHKBelPosId
		{
			get { return GetInt32(KHKBelPosIdFieldID); }
			set { this[KHKBelPosIdFieldID] = value; }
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
			get { return typeof(EdiImportStapelPositionenItem); }
		}

		#region Reverse Relationship Accessors

		/// <summary>
		/// Gets the <see cref="EdiImportVDASatz511Set"/> entity collection containing entities of <see cref="EdiImportVDASatz511Item"/> type with parent entity of type <see cref="EdiImportStapelPositionenItem"/>.
		/// </summary>
		[TypeContained(typeof(EdiImportVDASatz511Item))]
		public EdiImportVDASatz511Set RelatedEdiImportVDASatz511
		{
			get
			{
				// Each detail record type is cached under its own name in the same container.
				// Every accessor below works the same way, and each name has to match its own
				// GetChild and AddChild calls.
				var children = (EdiImportVDASatz511Set)Container.GetChild("RelatedEdiImportVDASatz511");
				if (children == null)
				{
					children = GetRelatedEdiImportVDASatz511();
					// The parent link is set so records added to this set get StapelPosId from
					// this line when they are attached.
					children.Parent = (IEntityItem)this;
					Container.AddChild("RelatedEdiImportVDASatz511", children);
				}
				
				return children;
			}
		}

		/// <summary>
		/// Gets the <see cref="EdiImportVDASatz512Set"/> entity collection containing entities of <see cref="EdiImportVDASatz512Item"/> type with parent entity of type <see cref="EdiImportStapelPositionenItem"/>.
		/// </summary>
		[TypeContained(typeof(EdiImportVDASatz512Item))]
		public EdiImportVDASatz512Set RelatedEdiImportVDASatz512
		{
			get
			{
				var children = (EdiImportVDASatz512Set)Container.GetChild("RelatedEdiImportVDASatz512");
				if (children == null)
				{
					children = GetRelatedEdiImportVDASatz512();
					children.Parent = (IEntityItem)this;
					Container.AddChild("RelatedEdiImportVDASatz512", children);
				}
				
				return children;
			}
		}

		/// <summary>
		/// Gets the <see cref="EdiImportVDASatz513Set"/> entity collection containing entities of <see cref="EdiImportVDASatz513Item"/> type with parent entity of type <see cref="EdiImportStapelPositionenItem"/>.
		/// </summary>
		[TypeContained(typeof(EdiImportVDASatz513Item))]
		public EdiImportVDASatz513Set RelatedEdiImportVDASatz513
		{
			get
			{
				var children = (EdiImportVDASatz513Set)Container.GetChild("RelatedEdiImportVDASatz513");
				if (children == null)
				{
					children = GetRelatedEdiImportVDASatz513();
					children.Parent = (IEntityItem)this;
					Container.AddChild("RelatedEdiImportVDASatz513", children);
				}
				
				return children;
			}
		}

		/// <summary>
		/// Gets the <see cref="EdiImportVDASatz514Set"/> entity collection containing entities of <see cref="EdiImportVDASatz514Item"/> type with parent entity of type <see cref="EdiImportStapelPositionenItem"/>.
		/// </summary>
		[TypeContained(typeof(EdiImportVDASatz514Item))]
		public EdiImportVDASatz514Set RelatedEdiImportVDASatz514
		{
			get
			{
				var children = (EdiImportVDASatz514Set)Container.GetChild("RelatedEdiImportVDASatz514");
				if (children == null)
				{
					children = GetRelatedEdiImportVDASatz514();
					children.Parent = (IEntityItem)this;
					Container.AddChild("RelatedEdiImportVDASatz514", children);
				}
				
				return children;
			}
		}

		/// <summary>
		/// Gets the <see cref="EdiImportVDASatz515Set"/> entity collection containing entities of <see cref="EdiImportVDASatz515Item"/> type with parent entity of type <see cref="EdiImportStapelPositionenItem"/>.
		/// </summary>
		[TypeContained(typeof(EdiImportVDASatz515Item))]
		public EdiImportVDASatz515Set RelatedEdiImportVDASatz515
		{
			get
			{
				var children = (EdiImportVDASatz515Set)Container.GetChild("RelatedEdiImportVDASatz515");
				if (children == null)
				{
					children = GetRelatedEdiImportVDASatz515();
					children.Parent = (IEntityItem)this;
					Container.AddChild("RelatedEdiImportVDASatz515", children);
				}
				
				return children;
			}
		}

		/// <summary>
		/// Gets the <see cref="EdiImportVDASatz517Set"/> entity collection containing entities of <see cref="EdiImportVDASatz517Item"/> type with parent entity of type <see cref="EdiImportStapelPositionenItem"/>.
		/// </summary>
		[TypeContained(typeof(EdiImportVDASatz517Item))]
		public EdiImportVDASatz517Set RelatedEdiImportVDASatz517
		{
			get
			{
				var children = (EdiImportVDASatz517Set)Container.GetChild("RelatedEdiImportVDASatz517");
				if (children == null)
				{
					children = GetRelatedEdiImportVDASatz517();
					children.Parent = (IEntityItem)this;
					Container.AddChild("RelatedEdiImportVDASatz517", children);
				}
				
				return children;
			}
		}

		/// <summary>
		/// Gets the <see cref="EdiImportVDASatz518Set"/> entity collection containing entities of <see cref="EdiImportVDASatz518Item"/> type with parent entity of type <see cref="EdiImportStapelPositionenItem"/>.
		/// </summary>
		[TypeContained(typeof(EdiImportVDASatz518Item))]
		public EdiImportVDASatz518Set RelatedEdiImportVDASatz518
		{
			get
			{
				var children = (EdiImportVDASatz518Set)Container.GetChild("RelatedEdiImportVDASatz518");
				if (children == null)
				{
					children = GetRelatedEdiImportVDASatz518();
					children.Parent = (IEntityItem)this;
					Container.AddChild("RelatedEdiImportVDASatz518", children);
				}
				
				return children;
			}
		}

		/// <summary>
		/// Gets the <see cref="EdiImportVDASatz519Set"/> entity collection containing entities of <see cref="EdiImportVDASatz519Item"/> type with parent entity of type <see cref="EdiImportStapelPositionenItem"/>.
		/// </summary>
		[TypeContained(typeof(EdiImportVDASatz519Item))]
		public EdiImportVDASatz519Set RelatedEdiImportVDASatz519
		{
			get
			{
				var children = (EdiImportVDASatz519Set)Container.GetChild("RelatedEdiImportVDASatz519");
				if (children == null)
				{
					children = GetRelatedEdiImportVDASatz519();
					children.Parent = (IEntityItem)this;
					Container.AddChild("RelatedEdiImportVDASatz519", children);
				}
				
				return children;
			}
		}

		/// <summary>
		/// Gets the <see cref="EdiImportVDASatz551Set"/> entity collection containing entities of <see cref="EdiImportVDASatz551Item"/> type with parent entity of type <see cref="EdiImportStapelPositionenItem"/>.
		/// </summary>
		[TypeContained(typeof(EdiImportVDASatz551Item))]
		public EdiImportVDASatz551Set RelatedEdiImportVDASatz551
		{
			get
			{
				var children = (EdiImportVDASatz551Set)Container.GetChild("RelatedEdiImportVDASatz551");
				if (children == null)
				{
					children = GetRelatedEdiImportVDASatz551();
					children.Parent = (IEntityItem)this;
					Container.AddChild("RelatedEdiImportVDASatz551", children);
				}
				
				return children;
			}
		}

		/// <summary>
		/// Gets the <see cref="EdiImportVDASatz552Set"/> entity collection containing entities of <see cref="EdiImportVDASatz552Item"/> type with parent entity of type <see cref="EdiImportStapelPositionenItem"/>.
		/// </summary>
		[TypeContained(typeof(EdiImportVDASatz552Item))]
		public EdiImportVDASatz552Set RelatedEdiImportVDASatz552
		{
			get
			{
				var children = (EdiImportVDASatz552Set)Container.GetChild("RelatedEdiImportVDASatz552");
				if (children == null)
				{
					children = GetRelatedEdiImportVDASatz552();
					children.Parent = (IEntityItem)this;
					Container.AddChild("RelatedEdiImportVDASatz552", children);
				}
				
				return children;
			}
		}

		/// <summary>
		/// Gets the <see cref="EdiImportVDASatz553Set"/> entity collection containing entities of <see cref="EdiImportVDASatz553Item"/> type with parent entity of type <see cref="EdiImportStapelPositionenItem"/>.
		/// </summary>
		[TypeContained(typeof(EdiImportVDASatz553Item))]
		public EdiImportVDASatz553Set RelatedEdiImportVDASatz553
		{
			get
			{
				var children = (EdiImportVDASatz553Set)Container.GetChild("RelatedEdiImportVDASatz553");
				if (children == null)
				{
					children = GetRelatedEdiImportVDASatz553();
					children.Parent = (IEntityItem)this;
					Container.AddChild("RelatedEdiImportVDASatz553", children);
				}
				
				return children;
			}
		}

		/// <summary>
		/// Gets the <see cref="EdiImportVDASatz554Set"/> entity collection containing entities of <see cref="EdiImportVDASatz554Item"/> type with parent entity of type <see cref="EdiImportStapelPositionenItem"/>.
		/// </summary>
		[TypeContained(typeof(EdiImportVDASatz554Item))]
		public EdiImportVDASatz554Set RelatedEdiImportVDASatz554
		{
			get
			{
				var children = (EdiImportVDASatz554Set)Container.GetChild("RelatedEdiImportVDASatz554");
				if (children == null)
				{
					children = GetRelatedEdiImportVDASatz554();
					children.Parent = (IEntityItem)this;
					Container.AddChild("RelatedEdiImportVDASatz554", children);
				}
				
				return children;
			}
		}

		/// <summary>
		/// Gets the <see cref="EdiImportVDASatz555Set"/> entity collection containing entities of <see cref="EdiImportVDASatz555Item"/> type with parent entity of type <see cref="EdiImportStapelPositionenItem"/>.
		/// </summary>
		[TypeContained(typeof(EdiImportVDASatz555Item))]
		public EdiImportVDASatz555Set RelatedEdiImportVDASatz555
		{
			get
			{
				var children = (EdiImportVDASatz555Set)Container.GetChild("RelatedEdiImportVDASatz555");
				if (children == null)
				{
					children = GetRelatedEdiImportVDASatz555();
					children.Parent = (IEntityItem)this;
					Container.AddChild("RelatedEdiImportVDASatz555", children);
				}
				
				return children;
			}
		}

		/// <summary>
		/// Gets the <see cref="EdiImportVDASatz556Set"/> entity collection containing entities of <see cref="EdiImportVDASatz556Item"/> type with parent entity of type <see cref="EdiImportStapelPositionenItem"/>.
		/// </summary>
		[TypeContained(typeof(EdiImportVDASatz556Item))]
		public EdiImportVDASatz556Set RelatedEdiImportVDASatz556
		{
			get
			{
				var children = (EdiImportVDASatz556Set)Container.GetChild("RelatedEdiImportVDASatz556");
				if (children == null)
				{
					children = GetRelatedEdiImportVDASatz556();
					children.Parent = (IEntityItem)this;
					Container.AddChild("RelatedEdiImportVDASatz556", children);
				}
				
				return children;
			}
		}

		/// <summary>
		/// Gets the <see cref="EdiImportVDASatz557Set"/> entity collection containing entities of <see cref="EdiImportVDASatz557Item"/> type with parent entity of type <see cref="EdiImportStapelPositionenItem"/>.
		/// </summary>
		[TypeContained(typeof(EdiImportVDASatz557Item))]
		public EdiImportVDASatz557Set RelatedEdiImportVDASatz557
		{
			get
			{
				var children = (EdiImportVDASatz557Set)Container.GetChild("RelatedEdiImportVDASatz557");
				if (children == null)
				{
					children = GetRelatedEdiImportVDASatz557();
					children.Parent = (IEntityItem)this;
					Container.AddChild("RelatedEdiImportVDASatz557", children);
				}
				
				return children;
			}
		}

		/// <summary>
		/// Gets the <see cref="EdiImportVDASatz559Set"/> entity collection containing entities of <see cref="EdiImportVDASatz559Item"/> type with parent entity of type <see cref="EdiImportStapelPositionenItem"/>.
		/// </summary>
		[TypeContained(typeof(EdiImportVDASatz559Item))]
		public EdiImportVDASatz559Set RelatedEdiImportVDASatz559
		{
			get
			{
				var children = (EdiImportVDASatz559Set)Container.GetChild("RelatedEdiImportVDASatz559");
				if (children == null)
				{
					children = GetRelatedEdiImportVDASatz559();
					children.Parent = (IEntityItem)this;
					Container.AddChild("RelatedEdiImportVDASatz559", children);
				}
				
				return children;
			}
		}
		#endregion
		#region Static API

		/// <summary>
		/// Creates a new instance of <see cref="EdiImportStapelPositionenItem"/> class.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> to be set as the entity data source for the created entity.</param>
		public static EdiImportStapelPositionenItem Create(IEntityAdapter adapter, int id)
		{
			return new EdiImportStapelPositionenItem(id) { Adapter = adapter };
		}

		/// <summary>
		/// Fetches a persistent <see cref="EdiImportStapelPositionenItem"/> object under key Id.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> to be set as the entity data source for the fetched entity. It will be queried to its main persistent store.</param>
		/// <param name="id">Specifies the Id.</param>
		public static EdiImportStapelPositionenItem Fetch(IEntityAdapter adapter, int id)
		{
			return Fetch(adapter, id, false);
		}

		/// <summary>
		/// Fetches a persistent <see cref="EdiImportStapelPositionenItem"/> object under key Id.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> to be set as the entity data source for the fetched entity. It will be queried to its main persistent store.</param>
		/// <param name="id">Specifies the Id.</param>
		/// <param name="uncommittedSnapshot">
		/// Uncommitted snapshot enables reading data without acquiring locks on the accessed objects. This means SQL Server interprets all statements as if they were running under the READ UNCOMMITTED mode.
		/// </param>
		public static EdiImportStapelPositionenItem Fetch(IEntityAdapter adapter, int id, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// This fetch filters by Id alone, because a line's key is only its Id, not the Mandant
			// as in the batch.
			parameters.AddClauseParameter(IdFieldID, id);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches a single instance of <see cref="EdiImportStapelPositionenItem"/> entity using a where query constructed from the specified <paramref name="parameters"/> list.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> to be set as the entity data source for the fetched entity. It will be queried to its main persistent store.</param>
		/// <param name="parameters">The <see cref="QueryParameterList"/> containing the constraints describing the entity.</param>
		public static EdiImportStapelPositionenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<EdiImportStapelPositionenItem>(parameters);
		}

		/// <summary>
		/// Deletes a <see cref="EdiImportStapelPositionenItem"/> object under key Id.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> to be set as the entity data source for the deleted entity. It will be queried to its main persistent store.</param>
		/// <param name="id">Specifies the Id.</param>
		public static bool Delete(IEntityAdapter adapter, int id)
		{
			// Only the Id is needed for the delete. The result is false instead of an exception
			// when the delete fails.
			var item = new EdiImportStapelPositionenItem(id);
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion
		#region Related Entities Accessors

		/// <summary>
		/// Gets the reverse related <see cref="EdiImportVDASatz511Set"/> entity collection containing entities of <see cref="EdiImportVDASatz511Item"/> type with parent entity of type <see cref="EdiImportStapelPositionenItem"/>.
		/// </summary>
		public EdiImportVDASatz511Set GetRelatedEdiImportVDASatz511()
		{
			// A new line has no stored detail records, so an empty set is returned and no query
			// runs. The same check is used for every record type below.
			if (State == EntityDataState.New)
				return new EdiImportVDASatz511Set();
			
			// Detail records are looked up only by this line's Id, without Mandant.
			return EdiImportVDASatz511Set.Fetch(Adapter, this.Id, false);
		}

		/// <summary>
		/// Gets the reverse related <see cref="EdiImportVDASatz512Set"/> entity collection containing entities of <see cref="EdiImportVDASatz512Item"/> type with parent entity of type <see cref="EdiImportStapelPositionenItem"/>.
		/// </summary>
		public EdiImportVDASatz512Set GetRelatedEdiImportVDASatz512()
		{
			if (State == EntityDataState.New)
				return new EdiImportVDASatz512Set();
			
			return EdiImportVDASatz512Set.Fetch(Adapter, this.Id, false);
		}

		/// <summary>
		/// Gets the reverse related <see cref="EdiImportVDASatz513Set"/> entity collection containing entities of <see cref="EdiImportVDASatz513Item"/> type with parent entity of type <see cref="EdiImportStapelPositionenItem"/>.
		/// </summary>
		public EdiImportVDASatz513Set GetRelatedEdiImportVDASatz513()
		{
			if (State == EntityDataState.New)
				return new EdiImportVDASatz513Set();
			
			return EdiImportVDASatz513Set.Fetch(Adapter, this.Id, false);
		}

		/// <summary>
		/// Gets the reverse related <see cref="EdiImportVDASatz514Set"/> entity collection containing entities of <see cref="EdiImportVDASatz514Item"/> type with parent entity of type <see cref="EdiImportStapelPositionenItem"/>.
		/// </summary>
		public EdiImportVDASatz514Set GetRelatedEdiImportVDASatz514()
		{
			if (State == EntityDataState.New)
				return new EdiImportVDASatz514Set();
			
			return EdiImportVDASatz514Set.Fetch(Adapter, this.Id, false);
		}

		/// <summary>
		/// Gets the reverse related <see cref="EdiImportVDASatz515Set"/> entity collection containing entities of <see cref="EdiImportVDASatz515Item"/> type with parent entity of type <see cref="EdiImportStapelPositionenItem"/>.
		/// </summary>
		public EdiImportVDASatz515Set GetRelatedEdiImportVDASatz515()
		{
			if (State == EntityDataState.New)
				return new EdiImportVDASatz515Set();
			
			return EdiImportVDASatz515Set.Fetch(Adapter, this.Id, false);
		}

		/// <summary>
		/// Gets the reverse related <see cref="EdiImportVDASatz517Set"/> entity collection containing entities of <see cref="EdiImportVDASatz517Item"/> type with parent entity of type <see cref="EdiImportStapelPositionenItem"/>.
		/// </summary>
		public EdiImportVDASatz517Set GetRelatedEdiImportVDASatz517()
		{
			if (State == EntityDataState.New)
				return new EdiImportVDASatz517Set();
			
			return EdiImportVDASatz517Set.Fetch(Adapter, this.Id, false);
		}

		/// <summary>
		/// Gets the reverse related <see cref="EdiImportVDASatz518Set"/> entity collection containing entities of <see cref="EdiImportVDASatz518Item"/> type with parent entity of type <see cref="EdiImportStapelPositionenItem"/>.
		/// </summary>
		public EdiImportVDASatz518Set GetRelatedEdiImportVDASatz518()
		{
			if (State == EntityDataState.New)
				return new EdiImportVDASatz518Set();
			
			return EdiImportVDASatz518Set.Fetch(Adapter, this.Id, false);
		}

		/// <summary>
		/// Gets the reverse related <see cref="EdiImportVDASatz519Set"/> entity collection containing entities of <see cref="EdiImportVDASatz519Item"/> type with parent entity of type <see cref="EdiImportStapelPositionenItem"/>.
		/// </summary>
		public EdiImportVDASatz519Set GetRelatedEdiImportVDASatz519()
		{
			if (State == EntityDataState.New)
				return new EdiImportVDASatz519Set();
			
			return EdiImportVDASatz519Set.Fetch(Adapter, this.Id, false);
		}

		/// <summary>
		/// Gets the reverse related <see cref="EdiImportVDASatz551Set"/> entity collection containing entities of <see cref="EdiImportVDASatz551Item"/> type with parent entity of type <see cref="EdiImportStapelPositionenItem"/>.
		/// </summary>
		public EdiImportVDASatz551Set GetRelatedEdiImportVDASatz551()
		{
			if (State == EntityDataState.New)
				return new EdiImportVDASatz551Set();
			
			return EdiImportVDASatz551Set.Fetch(Adapter, this.Id, false);
		}

		/// <summary>
		/// Gets the reverse related <see cref="EdiImportVDASatz552Set"/> entity collection containing entities of <see cref="EdiImportVDASatz552Item"/> type with parent entity of type <see cref="EdiImportStapelPositionenItem"/>.
		/// </summary>
		public EdiImportVDASatz552Set GetRelatedEdiImportVDASatz552()
		{
			if (State == EntityDataState.New)
				return new EdiImportVDASatz552Set();
			
			return EdiImportVDASatz552Set.Fetch(Adapter, this.Id, false);
		}

		/// <summary>
		/// Gets the reverse related <see cref="EdiImportVDASatz553Set"/> entity collection containing entities of <see cref="EdiImportVDASatz553Item"/> type with parent entity of type <see cref="EdiImportStapelPositionenItem"/>.
		/// </summary>
		public EdiImportVDASatz553Set GetRelatedEdiImportVDASatz553()
		{
			if (State == EntityDataState.New)
				return new EdiImportVDASatz553Set();
			
			return EdiImportVDASatz553Set.Fetch(Adapter, this.Id, false);
		}

		/// <summary>
		/// Gets the reverse related <see cref="EdiImportVDASatz554Set"/> entity collection containing entities of <see cref="EdiImportVDASatz554Item"/> type with parent entity of type <see cref="EdiImportStapelPositionenItem"/>.
		/// </summary>
		public EdiImportVDASatz554Set GetRelatedEdiImportVDASatz554()
		{
			if (State == EntityDataState.New)
				return new EdiImportVDASatz554Set();
			
			return EdiImportVDASatz554Set.Fetch(Adapter, this.Id, false);
		}

		/// <summary>
		/// Gets the reverse related <see cref="EdiImportVDASatz555Set"/> entity collection containing entities of <see cref="EdiImportVDASatz555Item"/> type with parent entity of type <see cref="EdiImportStapelPositionenItem"/>.
		/// </summary>
		public EdiImportVDASatz555Set GetRelatedEdiImportVDASatz555()
		{
			if (State == EntityDataState.New)
				return new EdiImportVDASatz555Set();
			
			return EdiImportVDASatz555Set.Fetch(Adapter, this.Id, false);
		}

		/// <summary>
		/// Gets the reverse related <see cref="EdiImportVDASatz556Set"/> entity collection containing entities of <see cref="EdiImportVDASatz556Item"/> type with parent entity of type <see cref="EdiImportStapelPositionenItem"/>.
		/// </summary>
		public EdiImportVDASatz556Set GetRelatedEdiImportVDASatz556()
		{
			if (State == EntityDataState.New)
				return new EdiImportVDASatz556Set();
			
			return EdiImportVDASatz556Set.Fetch(Adapter, this.Id, false);
		}

		/// <summary>
		/// Gets the reverse related <see cref="EdiImportVDASatz557Set"/> entity collection containing entities of <see cref="EdiImportVDASatz557Item"/> type with parent entity of type <see cref="EdiImportStapelPositionenItem"/>.
		/// </summary>
		public EdiImportVDASatz557Set GetRelatedEdiImportVDASatz557()
		{
			if (State == EntityDataState.New)
				return new EdiImportVDASatz557Set();
			
			return EdiImportVDASatz557Set.Fetch(Adapter, this.Id, false);
		}

		/// <summary>
		/// Gets the reverse related <see cref="EdiImportVDASatz559Set"/> entity collection containing entities of <see cref="EdiImportVDASatz559Item"/> type with parent entity of type <see cref="EdiImportStapelPositionenItem"/>.
		/// </summary>
		public EdiImportVDASatz559Set GetRelatedEdiImportVDASatz559()
		{
			if (State == EntityDataState.New)
				return new EdiImportVDASatz559Set();
			
			return EdiImportVDASatz559Set.Fetch(Adapter, this.Id, false);
		}
		#endregion
		#region Implementation Overrides

		/// <summary>
		/// Sets the link field of a detail record to this line's Id. It does nothing for child
		/// types that are not listed here.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			if (childEntity is EdiImportVDASatz511Item)
			{
				((EdiImportVDASatz511Item)(object)childEntity).StapelPosId = this.Id;
				return; // EarlyReturning to avoid unnecessary checks
			}

			if (childEntity is EdiImportVDASatz512Item)
			{
				((EdiImportVDASatz512Item)(object)childEntity).StapelPosId = this.Id;
				return; // EarlyReturning to avoid unnecessary checks
			}

			// For this record type and for type 553 the property is spelled StapelPosID, with a
			// capital D. It must be kept exactly as written when editing this method.
			if (childEntity is EdiImportVDASatz513Item)
			{
				((EdiImportVDASatz513Item)(object)childEntity).StapelPosID = this.Id;
				return; // EarlyReturning to avoid unnecessary checks
			}

			if (childEntity is EdiImportVDASatz514Item)
			{
				((EdiImportVDASatz514Item)(object)childEntity).StapelPosId = this.Id;
				return; // EarlyReturning to avoid unnecessary checks
			}

			if (childEntity is EdiImportVDASatz515Item)
			{
				((EdiImportVDASatz515Item)(object)childEntity).StapelPosId = this.Id;
				return; // EarlyReturning to avoid unnecessary checks
			}

			if (childEntity is EdiImportVDASatz517Item)
			{
				((EdiImportVDASatz517Item)(object)childEntity).StapelPosId = this.Id;
				return; // EarlyReturning to avoid unnecessary checks
			}

			if (childEntity is EdiImportVDASatz518Item)
			{
				((EdiImportVDASatz518Item)(object)childEntity).StapelPosId = this.Id;
				return; // EarlyReturning to avoid unnecessary checks
			}

			if (childEntity is EdiImportVDASatz519Item)
			{
				((EdiImportVDASatz519Item)(object)childEntity).StapelPosId = this.Id;
				return; // EarlyReturning to avoid unnecessary checks
			}

			if (childEntity is EdiImportVDASatz551Item)
			{
				((EdiImportVDASatz551Item)(object)childEntity).StapelPosId = this.Id;
				return; // EarlyReturning to avoid unnecessary checks
			}

			if (childEntity is EdiImportVDASatz552Item)
			{
				((EdiImportVDASatz552Item)(object)childEntity).StapelPosId = this.Id;
				return; // EarlyReturning to avoid unnecessary checks
			}

			if (childEntity is EdiImportVDASatz553Item)
			{
				((EdiImportVDASatz553Item)(object)childEntity).StapelPosID = this.Id;
				return; // EarlyReturning to avoid unnecessary checks
			}

			if (childEntity is EdiImportVDASatz554Item)
			{
				((EdiImportVDASatz554Item)(object)childEntity).StapelPosId = this.Id;
				return; // EarlyReturning to avoid unnecessary checks
			}

			if (childEntity is EdiImportVDASatz555Item)
			{
				((EdiImportVDASatz555Item)(object)childEntity).StapelPosId = this.Id;
				return; // EarlyReturning to avoid unnecessary checks
			}

			if (childEntity is EdiImportVDASatz556Item)
			{
				((EdiImportVDASatz556Item)(object)childEntity).StapelPosId = this.Id;
				return; // EarlyReturning to avoid unnecessary checks
			}

			if (childEntity is EdiImportVDASatz557Item)
			{
				((EdiImportVDASatz557Item)(object)childEntity).StapelPosId = this.Id;
				return; // EarlyReturning to avoid unnecessary checks
			}

			if (childEntity is EdiImportVDASatz559Item)
			{
				((EdiImportVDASatz559Item)(object)childEntity).StapelPosId = this.Id;
				return; // EarlyReturning to avoid unnecessary checks
			}
		}
		#endregion
	}
}
