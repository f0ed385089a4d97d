namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.ComponentModel;
	using Renlarex.OfficeLine.Data;

	using Renlarex.Core;
	using Renlarex.Core.ComponentModel;

	/// <summary>
	/// A single item of type Renlarex.OfficeLine.Data.Entities.Main.VKVorgaengeItem.
	/// </summary>
	[Serializable()]
	public class VKVorgaengeItem: EntityItem
	{
		#region Field identifiers

		/// <summary>
		/// These strings are the field names used by the indexer and by query clauses. Renaming one
		/// changes which data field is read or written.
		/// </summary>
		public const string VorIDFieldID = "VorID";
		public const string MandantFieldID = "Mandant";
		public const string MatchcodeFieldID = "Matchcode";
		public const string ProjektnummerFieldID = "Projektnummer";
		public const string EmpfaengerFieldID = "Empfaenger";
		public const string WertFieldID = "Wert";
		public const string WertEWFieldID = "WertEW";
		public const string WKzFieldID = "WKz";
		public const string ErstanlageFieldID = "Erstanlage";
		public const string AenderungFieldID = "Aenderung";
		public const string GGErfuelltFieldID = "GGErfuellt";
		public const string WSGuidFieldID = "WSGuid";
		public const string WSGesehenFieldID = "WSGesehen";
		public const string WSInBearbeitungFieldID = "WSInBearbeitung";
		public const string WSTeilGeliefertFieldID = "WSTeilGeliefert";
		public const string WSGeliefertFieldID = "WSGeliefert";
		public const string WSTeilBerechnetFieldID = "WSTeilBerechnet";
		public const string WSBerechnetFieldID = "WSBerechnet";
		public const string WSAbgelehntFieldID = "WSAbgelehnt";
		public const string WSBezahltFieldID = "WSBezahlt";
		public const string WSIstWebZahlungFieldID = "WSIstWebZahlung";
		public const string WSWebZahlungTransIDFieldID = "WSWebZahlungTransID";
		public const string WSWebZahlungTransID2FieldID = "WSWebZahlungTransID2";
		public const string WSWebZahlungsanbieterFieldID = "WSWebZahlungsanbieter";
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#region Constructors

		/// <summary>
		/// Initializes a new instance of the VKVorgaengeItem class.
		/// </summary>
		public VKVorgaengeItem() : base()
		{
		}

		/// <summary>
		/// Initializes a new instance of the VKVorgaengeItem class.
		/// </summary>
		/// <param name="vorID">A value of type Int32.</param>
		/// <param name="mandant">A value of type Int16.</param>
		public VKVorgaengeItem(int vorID, Int16 mandant)
		{
			this.VorID = vorID;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the VKVorgaengeItem class.
		/// </summary>
		/// <param name="source">An instance of a VKVorgaengeItem to copy the values from.</param>
		public VKVorgaengeItem(VKVorgaengeItem source) : base()
		{
			// Clone copies every field, the key included. Resetting VorID to 0 keeps the copy from
			// carrying the source's document key. Mandant is kept, so the copy stays under the
			// same client.
			base.Clone( source );
			this.VorID = 0;
		}
		
		#endregion


		#region Clone

		#endregion

		#region Public Properties

		/// <summary>
		/// Gets or sets the value of the data field VorID.
		/// </summary>
		public Int32 VorID
		{
			get { return this.GetInt32(VorIDFieldID); }
			set { this[VorIDFieldID] = value; }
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
		/// Gets or sets the value of the data field Matchcode.
		/// </summary>
		public String Matchcode
		{
			get { return this.GetNullableString(MatchcodeFieldID); }
			set { this[MatchcodeFieldID] = value; }
		} 

		/// <summary>
		/// Gets the value of the data field Matchcode. If it is null, an empty string is returned.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String MatchcodeValue
		{
			get { return this.GetString(MatchcodeFieldID); }
		} 

		/// <summary>
		/// Gets or sets the value of the data field Projektnummer.
		/// </summary>
		public String Projektnummer
		{
			get { return this.GetNullableString(ProjektnummerFieldID); }
			set { this[ProjektnummerFieldID] = value; }
		} 

		/// <summary>
		/// Gets the value of the data field Projektnummer. If it is null, an empty string is returned.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String ProjektnummerValue
		{
			get { return this.GetString(ProjektnummerFieldID); }
		} 

		/// <summary>
		/// Gets or sets the value of the data field Empfaenger.
		/// </summary>
		public string Empfaenger
		{
			// Unlike the other text fields there is no nullable variant here; the getter uses
			// GetString.
			get { return this.GetString(EmpfaengerFieldID); }
			set { this[EmpfaengerFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the data field Wert.
		/// </summary>
		public Decimal? Wert
		{
			get { return this.GetNullableDecimal(WertFieldID); }
			set { this[WertFieldID] = value; }
		} 

		/// <summary>
		/// Gets the value of the data field Wert. If it is null, 0 is returned.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Decimal WertValue
		{
			get { return this.GetDecimal(WertFieldID); }
		} 

		/// <summary>
		/// Gets or sets the value of the data field WertEW.
		/// </summary>
		public Decimal? WertEW
		{
			get { return this.GetNullableDecimal(WertEWFieldID); }
			set { this[WertEWFieldID] = value; }
		} 

		/// <summary>
		/// Gets the value of the data field WertEW. If it is null, 0 is returned.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Decimal WertEWValue
		{
			get { return this.GetDecimal(WertEWFieldID); }
		} 

		/// <summary>
		/// Gets or sets the value of the data field WKz.
		/// </summary>
		public String WKz
		{
			get { return this.GetNullableString(WKzFieldID); }
			set { this[WKzFieldID] = value; }
		} 

		/// <summary>
		/// Gets the value of the data field WKz. If it is null, an empty string is returned.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String WKzValue
		{
			get { return this.GetString(WKzFieldID); }
		} 

		/// <summary>
		/// Gets or sets the value of the data field Erstanlage.
		/// </summary>
		public DateTime? Erstanlage
		{
			get { return this.GetNullableDateTime(ErstanlageFieldID); }
			set { this[ErstanlageFieldID] = value; }
		} 

		/// <summary>
		/// Gets the value of the data field Erstanlage. If it is null, 01.01.0001 00:00:00 is returned.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime ErstanlageValue
		{
			get { return this.GetDateTime(ErstanlageFieldID); }
		} 

		/// <summary>
		/// Gets or sets the value of the data field Aenderung.
		/// </summary>
		public DateTime? Aenderung
		{
			get { return this.GetNullableDateTime(AenderungFieldID); }
			set { this[AenderungFieldID] = value; }
		} 

		/// <summary>
		/// Gets the value of the data field Aenderung. If it is null, 01.01.0001 00:00:00 is returned.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime AenderungValue
		{
			get { return this.GetDateTime(AenderungFieldID); }
		} 

		/// <summary>
		/// Gets or sets the value of the data field GGErfuellt.
		/// </summary>
		public Boolean GGErfuellt
		{
			// The flag is stored as Int16. Any nonzero value reads as true, for example both 1 and
			// -1.
			get { return Convert.ToBoolean( this.GetInt16(GGErfuelltFieldID) ); }
			set
			{
				// True is written as -1 and false as 0. A stored 1 therefore reads as true but is
				// rewritten as -1 once the property is set.
				if ( value ) 
					this[GGErfuelltFieldID] = (short) -1;
				else
					this[GGErfuelltFieldID] = (short) 0;
			}
		}

		/// <summary>
		/// Gets or sets the value of the data field WSGuid.
		/// </summary>
		public String WSGuid
		{
			get { return this.GetNullableString(WSGuidFieldID); }
			set { this[WSGuidFieldID] = value; }
		} 

		/// <summary>
		/// Gets the value of the data field WSGuid. If it is null, an empty string is returned.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String WSGuidValue
		{
			get { return this.GetString(WSGuidFieldID); }
		} 

		/// <summary>
		/// Gets or sets the value of the data field WSGesehen.
		/// </summary>
		public Int16 WSGesehen
		{
			// Web-shop status is kept as a raw Int16, not a bool, so values other than 0 and -1
			// pass through unchanged.
			get { return this.GetInt16(WSGesehenFieldID); }
			set { this[WSGesehenFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the data field WSInBearbeitung.
		/// </summary>
		public Int16 WSInBearbeitung
		{
			get { return this.GetInt16(WSInBearbeitungFieldID); }
			set { this[WSInBearbeitungFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the data field WSTeilGeliefert.
		/// </summary>
		public Int16 WSTeilGeliefert
		{
			get { return this.GetInt16(WSTeilGeliefertFieldID); }
			set { this[WSTeilGeliefertFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the data field WSGeliefert.
		/// </summary>
		public Int16 WSGeliefert
		{
			get { return this.GetInt16(WSGeliefertFieldID); }
			set { this[WSGeliefertFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the data field WSTeilBerechnet.
		/// </summary>
		public Int16 WSTeilBerechnet
		{
			get { return this.GetInt16(WSTeilBerechnetFieldID); }
			set { this[WSTeilBerechnetFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the data field WSBerechnet.
		/// </summary>
		public Int16 WSBerechnet
		{
			get { return this.GetInt16(WSBerechnetFieldID); }
			set { this[WSBerechnetFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the data field WSAbgelehnt.
		/// </summary>
		public Int16 WSAbgelehnt
		{
			get { return this.GetInt16(WSAbgelehntFieldID); }
			set { this[WSAbgelehntFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the data field WSBezahlt.
		/// </summary>
		public Int16 WSBezahlt
		{
			get { return this.GetInt16(WSBezahltFieldID); }
			set { this[WSBezahltFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the data field WSIstWebZahlung.
		/// </summary>
		public Boolean WSIstWebZahlung
		{
			// Same Int16 encoding as GGErfuellt: nonzero reads true, and writing stores -1 or 0.
			get { return Convert.ToBoolean( this.GetInt16(WSIstWebZahlungFieldID) ); }
			set
			{
				if ( value ) 
					this[WSIstWebZahlungFieldID] = (short) -1;
				else
					this[WSIstWebZahlungFieldID] = (short) 0;
			}
		}

		/// <summary>
		/// Gets or sets the value of the data field WSWebZahlungTransID.
		/// </summary>
		public String WSWebZahlungTransID
		{
			get { return this.GetNullableString(WSWebZahlungTransIDFieldID); }
			set { this[WSWebZahlungTransIDFieldID] = value; }
		} 

		/// <summary>
		/// Gets the value of the data field WSWebZahlungTransID. If it is null, an empty string is returned.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String WSWebZahlungTransIDValue
		{
			get { return this.GetString(WSWebZahlungTransIDFieldID); }
		} 

		/// <summary>
		/// Gets or sets the value of the data field WSWebZahlungTransID2.
		/// </summary>
		public String WSWebZahlungTransID2
		{
			get { return this.GetNullableString(WSWebZahlungTransID2FieldID); }
			set { this[WSWebZahlungTransID2FieldID] = value; }
		} 

		/// <summary>
		/// Gets the value of the data field WSWebZahlungTransID2. If it is null, an empty string is returned.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String WSWebZahlungTransID2Value
		{
			get { return this.GetString(WSWebZahlungTransID2FieldID); }
		} 

		/// <summary>
		/// Gets or sets the value of the data field WSWebZahlungsanbieter.
		/// </summary>
		public String WSWebZahlungsanbieter
		{
			get { return this.GetNullableString(WSWebZahlungsanbieterFieldID); }
			set { this[WSWebZahlungsanbieterFieldID] = value; }
		} 

		/// <summary>
		/// Gets the value of the data field WSWebZahlungsanbieter. If it is null, an empty string is returned.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String WSWebZahlungsanbieterValue
		{
			get { return this.GetString(WSWebZahlungsanbieterFieldID); }
		} 

		/// <summary>
		/// Gets or sets the value of the data field Timestamp.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			// Raw bytes read and written as they are; the property is hidden from binding and the
			// property grid.
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		#endregion

		#region Public Properties: Navigation properties

		/// <summary>
		/// Gets the set of entities that are related to the current entity through the relation: FK_VKVorgaengePositionen_VKVorgaengePositionen_VKVorgaenge.
		/// </summary>
	    [TypeContained(typeof(VKVorgaengePositionenItem))]
		public VKVorgaengePositionenSet RelatedVKVorgaengePositionen
		{
			get
			{
				// The line-item set is cached in the Container under this exact name. Later reads
				// return the same set instance, so edits made to it survive. The name used here
				// and in AddChild must stay identical, or every access would fetch again.
				VKVorgaengePositionenSet relatedEntities = (VKVorgaengePositionenSet) this.Container.GetChild("RelatedVKVorgaengePositionen");
				if (relatedEntities == null)
				{
					// First access only. Loading is deferred until the items are actually asked
					// for.
					relatedEntities = this.GetRelatedVKVorgaengePositionen();
					// Parent is set before caching. This links the set to this document, which on
					// save lets UpdateConstrainedData rewrite the children's keys.
					relatedEntities.Parent = this;
					this.Container.AddChild("RelatedVKVorgaengePositionen", relatedEntities);
				}
				return relatedEntities;
			}
		}

		#endregion


		#region Type and schema information

		/// <summary>
		/// Gets the type of the current instance (as an enumeration value of type <see cref="VKVorgaengeItem"/>).
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(VKVorgaengeItem); }
		}
		#endregion
		#region Public Static Query methods

		/// <summary>
		/// Creates a single instance of a VKVorgaengeItem and populates the entity with given primary key values.
		/// </summary>
		public static VKVorgaengeItem Create(IEntityAdapter adapter, int vorID, Int16 mandant)
		{
			// Only the key and adapter are set; nothing is read from the data source. Setting
			// Adapter is what lets GetRelatedVKVorgaengePositionen query later.
			return new VKVorgaengeItem( vorID , mandant ){Adapter = adapter};
		}
		    		
		/// <summary>
		/// Retrieves a single item from the Entity Data Source "" where the primary key is as specified with committed database values.
		/// </summary>
		/// <param name="adapter">The adapter to use to fetch the item.</param>
		/// <param name="mandant">A value of type 'Int16' for the primary key field Mandant.</param>
		/// <param name="vorID">A value of type 'Int32' for the primary key field VorID.</param>
		/// <returns>A filled instance of the <see cref="VKVorgaengeItem"/> class.</returns>
		public static VKVorgaengeItem Fetch(IEntityAdapter adapter,int vorID, Int16 mandant)
		{
			return Fetch(adapter, vorID, mandant, false);
		}

		/// <summary>
		/// Retrieves a single item from the Entity Data Source "" where the primary key is as specified.
		/// </summary>
		/// <param name="adapter">The adapter to use to fetch the item.</param>
		/// <param name="mandant">A value of type 'Int16' for the primary key field Mandant.</param>
		/// <param name="vorID">A value of type 'Int32' for the primary key field VorID.</param>
		/// <param name="uncommittedSnapshot">If true the item is read using an uncommitted snapshot.</param>
		/// <returns>A filled instance of the <see cref="VKVorgaengeItem"/> class.</returns>
		public static VKVorgaengeItem Fetch(IEntityAdapter adapter,int vorID, Int16 mandant, bool uncommittedSnapshot)
		{
			// VorID and Mandant together form the key; a VorID alone does not identify a document.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(VorIDFieldID, vorID);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Retrieve a single item from the Entity Data Source "".
		/// </summary>
		/// <param name="adapter">The adapter to use to fetch the item.</param>
		/// <param name="parameters">The parameters for the query.</param>
		/// <returns>A filled instance of the <see cref="VKVorgaengeItem"/> class.</returns>
		public static VKVorgaengeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<VKVorgaengeItem>(parameters);		
		}

		/// <summary>
		/// Deletes the item from the Entity Data Source "" where the primary key is as specified.
		/// </summary>
		/// <param name="adapter">The adapter to use to delete the item.</param>
		/// <param name="vorID">An instance of the <see cref="Int32"/> type.</param>
		/// <param name="mandant">An instance of the <see cref="Int16"/> type.</param>
		/// <returns>Returns true if the item could be deleted succesfully otherwise returns false.</returns>
		public static bool Delete(IEntityAdapter adapter,Int32 vorID, Int16 mandant)
		{
			// A key-only entity is enough to identify the row to delete. Failure is reported as
			// false rather than thrown.
			VKVorgaengeItem entity = new VKVorgaengeItem(vorID, mandant);
			return adapter.TryDelete(entity).IsSucceeded;
		}
		#endregion
				
		#region Public query methods: Methods to retrieve related entities

		/// <summary>
		/// Retrieves the related VKVorgaengePositionen entities by following the relation and returns them.
		/// </summary>
		public VKVorgaengePositionenSet GetRelatedVKVorgaengePositionen()
		{
			// A new document has no stored line items, so an empty set is returned without
			// querying. VorID may not be a real key yet at this point.
			if (this.State == EntityDataState.New)
				return new VKVorgaengePositionenSet();

			// Reads committed values only; uncommittedSnapshot is fixed to false here.
			return VKVorgaengePositionenSet.Fetch(this.Adapter, this.VorID, this.Mandant, false);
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
			// On save, each line item takes the document's VorID and Mandant, so items stay
			// attached even if the document's key changes. For example, a document saved with
			// VorID 42 and Mandant 1 leaves all its items at 42 and 1. Any other child type is
			// ignored.
			if (childEntity is VKVorgaengePositionenItem)
			{
				VKVorgaengePositionenItem item = (VKVorgaengePositionenItem) childEntity;
				item.VorID=this.VorID;
				item.Mandant=this.Mandant;
				
				return;
			}
		}
		#endregion
	}
}
