using System;
using System.Data;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Base class for type 'Druckprozesse_2'
	/// </summary>
	[Serializable]
	public class Druckprozesse2Item : EntityItem
	{
		#region Constructors

		public Druckprozesse2Item()
			: base()
		{
		}

        /// <summary>
        /// Sets only the key TAN; Create and Delete both go through this constructor.
        /// </summary>
        public Druckprozesse2Item(int tAN )
        {
                 TAN = tAN;
        }
		public Druckprozesse2Item(Druckprozesse2Item source)
		{
			this.Clone( source );
			// After copying all fields, the key is reset to 0 so the copy does not keep the source
			// record's key.
			TAN = 0;
		}

		#endregion

		#region Entity Fields

		/// <summary>
		/// The logical name of the field 'TAN'.</summary>
		public const string TANFieldID = "TAN";

		/// <summary>
		/// The logical name of the field 'Mandant'.</summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// The logical name of the field 'Typ'.</summary>
		public const string TypFieldID = "Typ";
        public const string BezeichnungFieldID = "Bezeichnung";
        public const string VarianteFieldID = "Variante";
        public const string TimestampFieldID = "Timestamp";

		#endregion

		#region Entity Properties

		/// <summary>
		/// Gets or sets the value of the field with the logical name 'TAN'.</summary>
		public int TAN
		{
			get { return this.GetInt32( TANFieldID ); }
			set { this[TANFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the field with the logical name 'Mandant'.</summary>
		public short Mandant
		{
			get { return this.GetInt16( MandantFieldID ); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the field with the logical name 'Typ'.</summary>
		public short Typ
		{
			get { return this.GetInt16( TypFieldID ); }
			set { this[TypFieldID] = value; }
		}

        public string Bezeichnung
        {
                // Unlike Variante, Bezeichnung has no nullable getter and always reads through
                // GetString.
                get { return this.GetString(BezeichnungFieldID); }
                set { this[BezeichnungFieldID] = value; }
        }
        public string Variante
        {
                get { return this.GetNullableString(VarianteFieldID); }
                set { this[VarianteFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public string VarianteValue
        {
                get { return this.GetString(VarianteFieldID); }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public byte[] Timestamp
        {
                get { return this.GetBytes(TimestampFieldID); }
                set { this[TimestampFieldID] = value; }
        }
		#endregion
		#region IEntity Members

		public override Type EntityType
		{
			get { return typeof( Druckprozesse2Item ); }
		}

		/// <summary>
		/// Gets an <see cref="DruckprozesseBelegarten2Item" /> containing a collection of <see cref="DruckprozesseBelegarten2Item" /> objects
		/// that are related by the foreign key RelTAN_WMPBEL representing a One-To-Many relationship.
		/// </summary>
		/// <returns>The related <see cref="DruckprozesseBelegarten2Item" /> object.</returns>
		[TypeContainedAttribute( typeof(DruckprozesseBelegarten2Item) )]
		public DruckprozesseBelegarten2Set RelatedDruckprozesseBelegarten2
		{
			get
			{
				// The child set is cached in the container under this name on first access. Later
				// reads reuse that set and do not query again, so records added in the store after
				// first access are not seen.
				var relatedEntityCollection = (DruckprozesseBelegarten2Set) this.Container.GetChild( "RelatedDruckprozesseBelegarten2" );
				if( relatedEntityCollection == null )
				{
					relatedEntityCollection = GetRelatedDruckprozesseBelegarten2();
					// Setting Parent links the set back to this item, which lets
					// UpdateConstrainedData stamp its TAN onto children.
					relatedEntityCollection.Parent = this;
					this.Container.AddChild( "RelatedDruckprozesseBelegarten2", relatedEntityCollection );
				}
				return relatedEntityCollection;
			}
		}
		/// <summary>
		/// Gets an <see cref="DruckprozesseDruckbelege2Item" /> containing a collection of <see cref="DruckprozesseDruckbelege2Item" /> objects
		/// that are related by the foreign key RelTAN_WMPBlg representing a One-To-Many relationship.
		/// </summary>
		/// <returns>The related <see cref="DruckprozesseDruckbelege2Item" /> object.</returns>
		[TypeContainedAttribute( typeof(DruckprozesseDruckbelege2Item) )]
		public DruckprozesseDruckbelege2Set RelatedDruckprozesseDruckbelege2
		{
			get
			{
				// The same lazy caching as RelatedDruckprozesseBelegarten2 applies, under its own
				// key name.
				var relatedEntityCollection = (DruckprozesseDruckbelege2Set) this.Container.GetChild( "RelatedDruckprozesseDruckbelege2" );
				if( relatedEntityCollection == null )
				{
					relatedEntityCollection = GetRelatedDruckprozesseDruckbelege2();
					relatedEntityCollection.Parent = this;
					this.Container.AddChild( "RelatedDruckprozesseDruckbelege2", relatedEntityCollection );
				}
				return relatedEntityCollection;
			}
		}

		#endregion

		#region Static Methods

		/// <summary>
		/// Creates and returns a new entity.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> that is used to create the entity instance.</param>
		/// <param name="tAN">The value of the field 'TAN' for the entity.</param>
		/// <returns>The entity instance.</returns>
		public static Druckprozesse2Item Create( IEntityAdapter adapter, int tAN )
		{
			var item = new Druckprozesse2Item( tAN );
			item.Adapter = adapter;
			return item;
		}

		/// <summary>
		/// Returns an entity instance based on the entities key fields.
		/// </summary>
		/// <param name="adapter">The adapter.</param>
		/// <param name="tAN">Value of the field 'TAN'.</param>
		/// <returns></returns>
		public static Druckprozesse2Item Fetch( IEntityAdapter adapter, int tAN )
		{
			return Fetch( adapter, tAN, false );
		}

		/// <summary>
		/// Returns an entity instance based on the entities key fields.
		/// </summary>
		/// <param name="adapter">The adapter.</param>
		/// <param name="tAN">Value of the field 'TAN'.</param>
		/// <param name="uncommittedSnapshot">If uncommitted transactions are to be read when isolation level is set to ReadCommittedSnapshot.</param>
		/// <returns></returns>
		public static Druckprozesse2Item Fetch( IEntityAdapter adapter, int tAN, bool uncommittedSnapshot )
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter( TANFieldID, tAN );
			return Druckprozesse2Item.Fetch( adapter, parameters );
		}

		/// <summary>
		/// Returns an entity instance based on the primary key name {pk_name} that is constructed
		/// from the specified parameters.
		/// </summary>
		/// <returns></returns>
		public static Druckprozesse2Item Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<Druckprozesse2Item>( parameters );
		}

		/// <summary>
		/// Deletes the entity with the specified primary key values.
		/// </summary>
		/// <param name="adapter">The adapter.</param>
		/// <param name="tAN">Value of 'TAN'.</param>
		/// <returns></returns>
		public static bool Delete( IEntityAdapter adapter, int tAN )
		{
			// A key-only instance is enough for the adapter to find the row. Returns whether the
			// delete succeeded.
			Druckprozesse2Item instance = new Druckprozesse2Item(
				tAN );
			return adapter.TryDelete( instance ).IsSucceeded;
		}

		#endregion

		#region Public Methods

		/// <summary>
		/// Gets an <see cref="DruckprozesseBelegarten2Item" /> containing a collection of <see cref="DruckprozesseBelegarten2Item" /> objects
		/// that are related by the foreign key RelTAN_WMPBEL representing a One-To-Many relationship.
		/// </summary>
		/// <returns>The related <see cref="DruckprozesseBelegarten2Item" /> object.</returns>
		public DruckprozesseBelegarten2Set GetRelatedDruckprozesseBelegarten2()
		{
			// A new item has not been stored yet, so it can have no saved children. An empty set
			// is returned without a query.
			if( this.State == EntityDataState.New )
				return new DruckprozesseBelegarten2Set();
			// Loads the children whose DruckprozessTAN equals this item's TAN, reading committed
			// data only.
			return DruckprozesseBelegarten2Set.Fetch( this.Adapter, TAN, false );
		}
		/// <summary>
		/// Gets an <see cref="DruckprozesseDruckbelege2Item" /> containing a collection of <see cref="DruckprozesseDruckbelege2Item" /> objects
		/// that are related by the foreign key RelTAN_WMPBlg representing a One-To-Many relationship.
		/// </summary>
		/// <returns>The related <see cref="DruckprozesseDruckbelege2Item" /> object.</returns>
		public DruckprozesseDruckbelege2Set GetRelatedDruckprozesseDruckbelege2()
		{
			if( this.State == EntityDataState.New )
				return new DruckprozesseDruckbelege2Set();
			return DruckprozesseDruckbelege2Set.Fetch( this.Adapter, TAN, false );
		}

		#endregion
		#region Protected Methods

		/// <summary>
		/// Copies this item's TAN into the foreign key of a child. Because the value is read at
		/// call time, children follow the parent's current TAN.
		/// </summary>
		protected override void UpdateConstrainedData( IEntityItem childEntity )
		{
			if( childEntity is DruckprozesseBelegarten2Item )
			{
				((DruckprozesseBelegarten2Item)childEntity).DruckprozessTAN = this.TAN;
				// Each child type is handled once and then returns. Any other child type is left
				// unchanged.
				return;
			}
			if( childEntity is DruckprozesseDruckbelege2Item )
			{
				((DruckprozesseDruckbelege2Item)childEntity).DruckprozessTAN = this.TAN;
				return;
			}
		}

		#endregion
	}
} // Renlarex.OfficeLine.Data.Entities
