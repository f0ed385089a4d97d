namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.ComponentModel;
	using Renlarex.OfficeLine.Data;

	using Renlarex.Core;
	using Renlarex.Core.ComponentModel;

	/// <summary>
	/// A single item of type Renlarex.OfficeLine.Data.Entities.Main.VKVorgaengePositionenItem.
	/// </summary>
	[Serializable()]
	public class VKVorgaengePositionenItem : EntityItem
	{
		#region Field identifiers

		public const string VorPosIDFieldID = "VorPosID";
		public const string MandantFieldID = "Mandant";
		public const string PosTypeFieldID = "PosType";
		public const string VorIDFieldID = "VorID";
		public const string ArtikelnummerFieldID = "Artikelnummer";
		public const string AuspraegungIDFieldID = "AuspraegungID";
		public const string GGBestelltFieldID = "GGBestellt";
		public const string GGGeliefertFieldID = "GGGeliefert";
		public const string GGRetourFieldID = "GGRetour";
		public const string GGBerechnetFieldID = "GGBerechnet";
		public const string GGErfuelltFieldID = "GGErfuellt";
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#region Constructors

		/// <summary>
		/// Initializes a new instance of the VKVorgaengePositionenItem class.
		/// </summary>
		public VKVorgaengePositionenItem() : base()
		{
		}

		/// <summary>
		/// Initializes a new instance of the VKVorgaengePositionenItem class.
		/// </summary>
		/// <param name="vorPosID">A value of type Int32.</param>
		/// <param name="mandant">A value of type Int16.</param>
		public VKVorgaengePositionenItem(int vorPosID, Int16 mandant)
		{
			this.VorPosID = vorPosID;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the VKVorgaengePositionenItem class.
		/// </summary>
		/// <param name="source">An instance of a VKVorgaengePositionenItem to copy the values from.</param>
		public VKVorgaengePositionenItem(VKVorgaengePositionenItem source) : base()
		{
			// As with the document copy, the line key is reset to 0 while Mandant and VorID are
			// kept. The copy therefore still belongs to the same document.
			base.Clone( source );
			this.VorPosID = 0;
		}
		
		#endregion


		#region Clone

		#endregion

		#region Public Properties

		/// <summary>
		/// Gets or sets the value of the data field VorPosID.
		/// </summary>
		public Int32 VorPosID
		{
			get { return this.GetInt32(VorPosIDFieldID); }
			set { this[VorPosIDFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the data field Mandant.
		/// </summary>
		public Int16 Mandant
		{
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the data field PosType.
		/// </summary>
		public Int16 PosType
		{
			get { return this.GetInt16(PosTypeFieldID); }
			set { this[PosTypeFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the data field VorID.
		/// </summary>
		public int? VorID
		{
			// Nullable, so an item can exist without a document link. VorIDValue reports such an
			// item as 0, which cannot be told apart from a stored 0.
			get { return this.GetNullableInt32(VorIDFieldID); }
			set { this[VorIDFieldID] = value; }
		} 

		/// <summary>
		/// Gets the value of the data field VorID. If it is null, 0 is returned.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Int32 VorIDValue
		{
			get { return this.GetInt32(VorIDFieldID); }
		} 

		/// <summary>
		/// Gets or sets the value of the data field Artikelnummer.
		/// </summary>
		public String Artikelnummer
		{
			// Null and empty are distinct here; ArtikelnummerValue folds null into an empty
			// string.
			get { return this.GetNullableString(ArtikelnummerFieldID); }
			set { this[ArtikelnummerFieldID] = value; }
		} 

		/// <summary>
		/// Gets the value of the data field Artikelnummer. If it is null, an empty string is returned.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String ArtikelnummerValue
		{
			get { return this.GetString(ArtikelnummerFieldID); }
		} 

		/// <summary>
		/// Gets or sets the value of the data field AuspraegungID.
		/// </summary>
		public int? AuspraegungID
		{
			get { return this.GetNullableInt32(AuspraegungIDFieldID); }
			set { this[AuspraegungIDFieldID] = value; }
		} 

		/// <summary>
		/// Gets the value of the data field AuspraegungID. If it is null, 0 is returned.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Int32 AuspraegungIDValue
		{
			get { return this.GetInt32(AuspraegungIDFieldID); }
		} 

		/// <summary>
		/// Gets or sets the value of the data field GGBestellt.
		/// </summary>
		public Decimal? GGBestellt
		{
			get { return this.GetNullableDecimal(GGBestelltFieldID); }
			set { this[GGBestelltFieldID] = value; }
		} 

		/// <summary>
		/// Gets the value of the data field GGBestellt. If it is null, 0 is returned.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Decimal GGBestelltValue
		{
			get { return this.GetDecimal(GGBestelltFieldID); }
		} 

		/// <summary>
		/// Gets or sets the value of the data field GGGeliefert.
		/// </summary>
		public Decimal? GGGeliefert
		{
			get { return this.GetNullableDecimal(GGGeliefertFieldID); }
			set { this[GGGeliefertFieldID] = value; }
		} 

		/// <summary>
		/// Gets the value of the data field GGGeliefert. If it is null, 0 is returned.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Decimal GGGeliefertValue
		{
			get { return this.GetDecimal(GGGeliefertFieldID); }
		} 

		/// <summary>
		/// Gets or sets the value of the data field GGRetour.
		/// </summary>
		public Decimal? GGRetour
		{
			get { return this.GetNullableDecimal(GGRetourFieldID); }
			set { this[GGRetourFieldID] = value; }
		} 

		/// <summary>
		/// Gets the value of the data field GGRetour. If it is null, 0 is returned.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Decimal GGRetourValue
		{
			get { return this.GetDecimal(GGRetourFieldID); }
		} 

		/// <summary>
		/// Gets or sets the value of the data field GGBerechnet.
		/// </summary>
		public Decimal? GGBerechnet
		{
			get { return this.GetNullableDecimal(GGBerechnetFieldID); }
			set { this[GGBerechnetFieldID] = value; }
		} 

		/// <summary>
		/// Gets the value of the data field GGBerechnet. If it is null, 0 is returned.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Decimal GGBerechnetValue
		{
			get { return this.GetDecimal(GGBerechnetFieldID); }
		} 

		/// <summary>
		/// Gets or sets the value of the data field GGErfuellt.
		/// </summary>
		public Boolean GGErfuellt
		{
			// Same Int16 encoding as the document's flag: nonzero reads true, and writing stores
			// -1 or 0.
			get { return Convert.ToBoolean( this.GetInt16(GGErfuelltFieldID) ); }
			set
			{
				if ( value ) 
					this[GGErfuelltFieldID] = (short) -1;
				else
					this[GGErfuelltFieldID] = (short) 0;
			}
		}

		/// <summary>
		/// Gets or sets the value of the data field Timestamp.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		#endregion


		#region Type and schema information

		/// <summary>
		/// Gets the type of the current instance (as an enumeration value of type <see cref="VKVorgaengePositionenItem"/>).
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(VKVorgaengePositionenItem); }
		}
		#endregion
		#region Public Static Query methods

		/// <summary>
		/// Creates a single instance of a VKVorgaengePositionenItem and populates the entity with given primary key values.
		/// </summary>
		public static VKVorgaengePositionenItem Create(IEntityAdapter adapter, int vorPosID, Int16 mandant)
		{
			// Builds a key-only item without reading the data source. VorID stays unset until the
			// parent's UpdateConstrainedData fills it on save.
			return new VKVorgaengePositionenItem( vorPosID , mandant ){Adapter = adapter};
		}
		    		
		/// <summary>
		/// Retrieves a single item from the Entity Data Source "" where the primary key is as specified with committed database values.
		/// </summary>
		/// <param name="adapter">The adapter to use to fetch the item.</param>
		/// <param name="mandant">A value of type 'Int16' for the primary key field Mandant.</param>
		/// <param name="vorPosID">A value of type 'Int32' for the primary key field VorPosID.</param>
		/// <returns>A filled instance of the <see cref="VKVorgaengePositionenItem"/> class.</returns>
		public static VKVorgaengePositionenItem Fetch(IEntityAdapter adapter,int vorPosID, Int16 mandant)
		{
			return Fetch(adapter, vorPosID, mandant, false);
		}

		/// <summary>
		/// Retrieves a single item from the Entity Data Source "" where the primary key is as specified.
		/// </summary>
		/// <param name="adapter">The adapter to use to fetch the item.</param>
		/// <param name="mandant">A value of type 'Int16' for the primary key field Mandant.</param>
		/// <param name="vorPosID">A value of type 'Int32' for the primary key field VorPosID.</param>
		/// <param name="uncommittedSnapshot">If true the item is read using an uncommitted snapshot.</param>
		/// <returns>A filled instance of the <see cref="VKVorgaengePositionenItem"/> class.</returns>
		public static VKVorgaengePositionenItem Fetch(IEntityAdapter adapter,int vorPosID, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The line key is VorPosID together with Mandant; VorID is not part of it.
			parameters.AddClauseParameter(VorPosIDFieldID, vorPosID);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Retrieve a single item from the Entity Data Source "".
		/// </summary>
		/// <param name="adapter">The adapter to use to fetch the item.</param>
		/// <param name="parameters">The parameters for the query.</param>
		/// <returns>A filled instance of the <see cref="VKVorgaengePositionenItem"/> class.</returns>
		public static VKVorgaengePositionenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<VKVorgaengePositionenItem>(parameters);		
		}

		/// <summary>
		/// Deletes the item from the Entity Data Source "" where the primary key is as specified.
		/// </summary>
		/// <param name="adapter">The adapter to use to delete the item.</param>
		/// <param name="vorPosID">An instance of the <see cref="Int32"/> type.</param>
		/// <param name="mandant">An instance of the <see cref="Int16"/> type.</param>
		/// <returns>Returns true if the item could be deleted succesfully otherwise returns false.</returns>
		public static bool Delete(IEntityAdapter adapter,Int32 vorPosID, Int16 mandant)
		{
			// Only the key is needed to delete; a failed delete returns false.
			VKVorgaengePositionenItem entity = new VKVorgaengePositionenItem(vorPosID, mandant);
			return adapter.TryDelete(entity).IsSucceeded;
		}
		#endregion
				

		#region Protected methods

		/// <summary>
		/// Will be called when the current entity is going to be saved. It will update all 
		/// relevat fields of child entities that are contained in the current entity.
		/// </summary>
		/// <param name="childEntity">The child entity to update.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}
}
