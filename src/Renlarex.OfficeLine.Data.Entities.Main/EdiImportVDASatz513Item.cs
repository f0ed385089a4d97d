/*
 * Holds one EdiImportVDASatz513 record as a field-keyed entity: each property reads from the base
 * EntityItem by a string field ID through a typed getter, and writes through the base indexer
 * under the same ID. Five numbered groups each pair an Abrufdatum string, an Abrufmenge nullable
 * int and a KHKBelPosId int. Beside them sit the LetzterEingang fields, Id, StapelPosID, Mandant
 * and a Timestamp. Create attaches an IEntityAdapter, the three Fetch overloads funnel into one
 * adapter.Fetch call, and Delete sends a key-only item to adapter.TryDelete.
 */
using System;

using Renlarex.OfficeLine.Data;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
    [Serializable()]
	public class EdiImportVDASatz513Item : EntityItem
	{
		#region Field ID Declarations
		/// <summary>
		/// Each FieldID constant is the one key that the getter and setter of its property share.
		/// Fetch by id also uses IdFieldID as its clause name, so editing a string here changes
		/// which stored field both accessors and that query reach.
		/// </summary>
		public const string IdFieldID = "Id";
		public const string StapelPosIDFieldID = "StapelPosID";
		public const string MandantFieldID = "Mandant";
		public const string Erfassungsdatum_LetzterEingangFieldID = "Erfassungsdatum_LetzterEingang";
		public const string Lieferscheinnummer_LetzterEingangFieldID = "Lieferscheinnummer_LetzterEingang";
		public const string Lieferscheindatum_LetzterEingangFieldID = "Lieferscheindatum_LetzterEingang";
		public const string Menge_LetzterEingangFieldID = "Menge_LetzterEingang";
		public const string Eingangs_FortschrittszahlFieldID = "Eingangs_Fortschrittszahl";
		public const string Abrufdatum_1FieldID = "Abrufdatum_1";

  /// <summary>Abrufdatum_1</summary>
 		public string Abrufdatum_1
 		{
 			get
 			{
 				 // Abrufdatum_1 and Abrufdatum_1Value read the same field through different base
 				 // getters: GetNullableString here and GetString there. Any difference in what an
 				 // unset field yields comes from those two getters.
 				 return GetNullableString(Abrufdatum_1FieldID);				 
			}
 			// The Value twin has no setter, so writing through the indexer here is the only typed
 			// way to change this field.
 			set { this[Abrufdatum_1FieldID] = value; }
 		}		
        /// <summary>Abrufdatum_1</summary>
        [HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String Abrufdatum_1Value
        {
			// Browsable(false) keeps this read-only twin out of property grids, leaving
			// Abrufdatum_1 as the visible form of the field.
			get { return GetString(Abrufdatum_1FieldID); }
        }
		public const string Abrufmenge_1FieldID = "Abrufmenge_1";

  /// <summary>Abrufmenge_1</summary>
 		public Nullable<Int32> Abrufmenge_1
 		{
 			get
 			{
 				 return GetNullableInt32(Abrufmenge_1FieldID);				 
			}
 			set { this[Abrufmenge_1FieldID] = value; }
 		}		
        /// <summary>Abrufmenge_1</summary>
        [HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int32 Abrufmenge_1Value
        {
			// A plain Int32 cannot express a missing quantity, so Abrufmenge_1Value gives whatever
			// GetInt32 returns for an unset field. Read the nullable Abrufmenge_1 where zero and
			// absent must be told apart.
			get { return GetInt32(Abrufmenge_1FieldID); }
        }
		/// <summary>
		/// Only the ID of KHKBelPosId_1 sits with its group; its property is a plain int declared
		/// below with the other KHKBelPosId fields, without a Value twin.
		/// </summary>
		public const string KHKBelPosId_1FieldID = "KHKBelPosId_1";
		/// <summary>
		/// Groups 2 to 5 repeat group 1 field for field and differ only in the numeric suffix. A
		/// new group therefore needs all three IDs, both property pairs and its KHKBelPosId
		/// property.
		/// </summary>
		public const string Abrufdatum_2FieldID = "Abrufdatum_2";

  /// <summary>Abrufdatum_2</summary>
 		public string Abrufdatum_2
 		{
 			get
 			{
 				 return GetNullableString(Abrufdatum_2FieldID);				 
			}
 			set { this[Abrufdatum_2FieldID] = value; }
 		}		
        /// <summary>Abrufdatum_2</summary>
        [HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String Abrufdatum_2Value
        {
			get { return GetString(Abrufdatum_2FieldID); }
        }
		public const string Abrufmenge_2FieldID = "Abrufmenge_2";

  /// <summary>Abrufmenge_2</summary>
 		public Nullable<Int32> Abrufmenge_2
 		{
 			get
 			{
 				 return GetNullableInt32(Abrufmenge_2FieldID);				 
			}
 			set { this[Abrufmenge_2FieldID] = value; }
 		}		
        /// <summary>Abrufmenge_2</summary>
        [HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int32 Abrufmenge_2Value
        {
			get { return GetInt32(Abrufmenge_2FieldID); }
        }
		public const string KHKBelPosId_2FieldID = "KHKBelPosId_2";
		public const string Abrufdatum_3FieldID = "Abrufdatum_3";

  /// <summary>Abrufdatum_3</summary>
 		public string Abrufdatum_3
 		{
 			get
 			{
 				 return GetNullableString(Abrufdatum_3FieldID);				 
			}
 			set { this[Abrufdatum_3FieldID] = value; }
 		}		
        /// <summary>Abrufdatum_3</summary>
        [HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String Abrufdatum_3Value
        {
			get { return GetString(Abrufdatum_3FieldID); }
        }
		public const string Abrufmenge_3FieldID = "Abrufmenge_3";

  /// <summary>Abrufmenge_3</summary>
 		public Nullable<Int32> Abrufmenge_3
 		{
 			get
 			{
 				 return GetNullableInt32(Abrufmenge_3FieldID);				 
			}
 			set { this[Abrufmenge_3FieldID] = value; }
 		}		
        /// <summary>Abrufmenge_3</summary>
        [HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int32 Abrufmenge_3Value
        {
			get { return GetInt32(Abrufmenge_3FieldID); }
        }
		public const string KHKBelPosId_3FieldID = "KHKBelPosId_3";
		public const string Abrufdatum_4FieldID = "Abrufdatum_4";

  /// <summary>Abrufdatum_4</summary>
 		public string Abrufdatum_4
 		{
 			get
 			{
 				 return GetNullableString(Abrufdatum_4FieldID);				 
			}
 			set { this[Abrufdatum_4FieldID] = value; }
 		}		
        /// <summary>Abrufdatum_4</summary>
        [HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String Abrufdatum_4Value
        {
			get { return GetString(Abrufdatum_4FieldID); }
        }
		public const string Abrufmenge_4FieldID = "Abrufmenge_4";

  /// <summary>Abrufmenge_4</summary>
 		public Nullable<Int32> Abrufmenge_4
 		{
 			get
 			{
 				 return GetNullableInt32(Abrufmenge_4FieldID);				 
			}
 			set { this[Abrufmenge_4FieldID] = value; }
 		}		
        /// <summary>Abrufmenge_4</summary>
        [HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int32 Abrufmenge_4Value
        {
			get { return GetInt32(Abrufmenge_4FieldID); }
        }
		public const string KHKBelPosId_4FieldID = "KHKBelPosId_4";
		public const string Abrufdatum_5FieldID = "Abrufdatum_5";

  /// <summary>Abrufdatum_5</summary>
 		public string Abrufdatum_5
 		{
 			get
 			{
 				 return GetNullableString(Abrufdatum_5FieldID);				 
			}
 			set { this[Abrufdatum_5FieldID] = value; }
 		}		
        /// <summary>Abrufdatum_5</summary>
        [HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String Abrufdatum_5Value
        {
			get { return GetString(Abrufdatum_5FieldID); }
        }
		public const string Abrufmenge_5FieldID = "Abrufmenge_5";

  /// <summary>Abrufmenge_5</summary>
 		public Nullable<Int32> Abrufmenge_5
 		{
 			get
 			{
 				 return GetNullableInt32(Abrufmenge_5FieldID);				 
			}
 			set { this[Abrufmenge_5FieldID] = value; }
 		}		
        /// <summary>Abrufmenge_5</summary>
        [HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int32 Abrufmenge_5Value
        {
			get { return GetInt32(Abrufmenge_5FieldID); }
        }
		public const string KHKBelPosId_5FieldID = "KHKBelPosId_5";
		public const string TimestampFieldID = "Timestamp";
		#endregion
		#region Simple Property Accessor Definitions
                        /// <summary>Id</summary>
 		public int Id
 		{
 			// Id has no nullable form; Fetch by id and Delete both locate a row by this value.
 			get
 			{
 				 return GetInt32(IdFieldID);				 
			}
 			set { this[IdFieldID] = value; }
 		}		
                        /// <summary>StapelPosID</summary>
 		public int StapelPosID
 		{
 			get
 			{
 				 // EdiImportVDASatz513Set filters with the literal clause name "StapelPosID",
 				 // which must stay equal to StapelPosIDFieldID for that query to hit this field.
 				 return GetInt32(StapelPosIDFieldID);				 
			}
 			set { this[StapelPosIDFieldID] = value; }
 		}		
                        /// <summary>Mandant</summary>
 		public short Mandant
 		{
 			get
 			{
 				 return GetInt16(MandantFieldID);				 
			}
 			set { this[MandantFieldID] = value; }
 		}		
 		public Nullable<System.DateTime> Erfassungsdatum_LetzterEingang
 		{
 			get
 			{
 				 // Only this LetzterEingang field is a DateTime;
 				 // Erfassungsdatum_LetzterEingangValue reads the same field as a plain DateTime
 				 // through GetDateTime.
 				 return GetNullableDateTime(Erfassungsdatum_LetzterEingangFieldID);				 
			}
 			set { this[Erfassungsdatum_LetzterEingangFieldID] = value; }
 		}
        [HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.DateTime Erfassungsdatum_LetzterEingangValue
        {
			get { return GetDateTime(Erfassungsdatum_LetzterEingangFieldID); }
        }
 		public string Lieferscheinnummer_LetzterEingang
 		{
 			get
 			{
 				 return GetNullableString(Lieferscheinnummer_LetzterEingangFieldID);				 
			}
 			set { this[Lieferscheinnummer_LetzterEingangFieldID] = value; }
 		}
        [HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String Lieferscheinnummer_LetzterEingangValue
        {
			get { return GetString(Lieferscheinnummer_LetzterEingangFieldID); }
        }
 		public string Lieferscheindatum_LetzterEingang
 		{
 			get
 			{
 				 // Lieferscheindatum_LetzterEingang is kept as a string, so parsing it as a date
 				 // is left to the caller.
 				 return GetNullableString(Lieferscheindatum_LetzterEingangFieldID);				 
			}
 			set { this[Lieferscheindatum_LetzterEingangFieldID] = value; }
 		}
        [HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String Lieferscheindatum_LetzterEingangValue
        {
			get { return GetString(Lieferscheindatum_LetzterEingangFieldID); }
        }
 		public Nullable<Int32> Menge_LetzterEingang
 		{
 			get
 			{
 				 // Menge_LetzterEingang and Eingangs_Fortschrittszahl follow the Abrufmenge
 				 // pattern: a nullable Int32 with a hidden plain-Int32 twin read by GetInt32.
 				 return GetNullableInt32(Menge_LetzterEingangFieldID);				 
			}
 			set { this[Menge_LetzterEingangFieldID] = value; }
 		}
        [HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int32 Menge_LetzterEingangValue
        {
			get { return GetInt32(Menge_LetzterEingangFieldID); }
        }
 		public Nullable<Int32> Eingangs_Fortschrittszahl
 		{
 			get
 			{
 				 return GetNullableInt32(Eingangs_FortschrittszahlFieldID);				 
			}
 			set { this[Eingangs_FortschrittszahlFieldID] = value; }
 		}
        [HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int32 Eingangs_FortschrittszahlValue
        {
			get { return GetInt32(Eingangs_FortschrittszahlFieldID); }
        }
                        /// <summary>KHKBelPosId_1</summary>
 		public int KHKBelPosId_1
 		{
 			get
 			{
 				 return GetInt32(KHKBelPosId_1FieldID);				 
			}
 			set { this[KHKBelPosId_1FieldID] = value; }
 		}		
                        /// <summary>KHKBelPosId_2</summary>
 		public int KHKBelPosId_2
 		{
 			get
 			{
 				 return GetInt32(KHKBelPosId_2FieldID);				 
			}
 			set { this[KHKBelPosId_2FieldID] = value; }
 		}		
                        /// <summary>KHKBelPosId_3</summary>
 		public int KHKBelPosId_3
 		{
 			get
 			{
 				 return GetInt32(KHKBelPosId_3FieldID);				 
			}
 			set { this[KHKBelPosId_3FieldID] = value; }
 		}		
                        /// <summary>KHKBelPosId_4</summary>
 		public int KHKBelPosId_4
 		{
 			get
 			{
 				 return GetInt32(KHKBelPosId_4FieldID);				 
			}
 			set { this[KHKBelPosId_4FieldID] = value; }
 		}		
                        /// <summary>KHKBelPosId_5</summary>
 		public int KHKBelPosId_5
 		{
 			get
 			{
 				 return GetInt32(KHKBelPosId_5FieldID);				 
			}
 			set { this[KHKBelPosId_5FieldID] = value; }
 		}		
		/// <summary>
		/// Like the Value twins, Timestamp is hidden from binding and property grids, but unlike
		/// them it has a setter that writes through the indexer.
		/// </summary>
		[HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
 		public byte[] Timestamp
 		{
 			get
 			{
 				 return GetBytes(TimestampFieldID);				 
			}
 			set { this[TimestampFieldID] = value; }
 		}		
		#endregion
		/// <summary>
		/// Leaves Adapter unset; Delete uses such a bare item, while Create is the path that
		/// attaches an adapter.
		/// </summary>
		public EdiImportVDASatz513Item(){}
		public EdiImportVDASatz513Item(EdiImportVDASatz513Item source)
		{
            // Takes its state from source through the base Clone; this constructor itself sets
            // nothing else.
            base.Clone(source);
		}
		public override Type EntityType
		{
             // Matches the type EdiImportVDASatz513Set returns from its EntityType, so the set and
             // its items report one entity type.
             get {return typeof(EdiImportVDASatz513Item);}
        }
		
        public static EdiImportVDASatz513Item Create(IEntityAdapter adapter)
        {
            // Returns an empty item bound to the adapter; no field, Id included, is set.
            return new EdiImportVDASatz513Item{Adapter = adapter};
        }
		
		public static EdiImportVDASatz513Item Fetch(IEntityAdapter adapter, int id)
		{
			// Defaults uncommittedSnapshot to false: Fetch(adapter, 42) yields one clause Id = 42
			// with UncommittedSnapshot false.
			return Fetch(adapter, id, false);
		}

		public static EdiImportVDASatz513Item Fetch(IEntityAdapter adapter, int id, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();			
			
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(IdFieldID, id);
			
			return Fetch(adapter, parameters );
		}
	
		public static EdiImportVDASatz513Item Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Every Fetch overload ends here, passing the parameter list to adapter.Fetch typed to
			// this class and returning its result unchanged.
			return adapter.Fetch<EdiImportVDASatz513Item>( parameters );
		}
		
		public static bool Delete( IEntityAdapter adapter, int id )
		{
            EdiImportVDASatz513Item item = new EdiImportVDASatz513Item();
            
			// Only Id is set, so TryDelete receives nothing but the key.
			item.Id = id;
			
			// The result is reduced to its IsSucceeded flag, so callers get a bool.
			return adapter.TryDelete( item ).IsSucceeded;
		}

		/// <summary>
		/// Empty override: this item does nothing with any child entity passed in.
		/// </summary>
		protected override void UpdateConstrainedData( IEntityItem childEntity)
		{
		}
	}
}
