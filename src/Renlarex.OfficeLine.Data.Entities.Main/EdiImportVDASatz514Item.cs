/*
 * Holds one EdiImportVDASatz514 record as a field-keyed entity: every property goes through the
 * base EntityItem, reading with a typed getter and writing with the indexer, both keyed by the
 * same string field ID. Eight numbered groups, 6 through 13, each combine an Abrufdatum string, an
 * Abrufmenge nullable int and a KHKBelPosId int. Next to them sit Id, StapelPosId, Mandant and a
 * Timestamp. The statics bind the item to an IEntityAdapter: Create attaches one, the Fetch
 * overloads narrow into a single adapter.Fetch call, and Delete passes an Id-only item to
 * adapter.TryDelete.
 */
using System;

using Renlarex.OfficeLine.Data;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
    [Serializable()]
	public class EdiImportVDASatz514Item : EntityItem
	{
		#region Field ID Declarations
		/// <summary>
		/// These constants are the only link between a property and its stored field, since getter
		/// and setter both index by them and Fetch by id uses IdFieldID as the clause name. A
		/// changed string redirects all of them at once.
		/// </summary>
		public const string IdFieldID = "Id";
		/// <summary>
		/// Spelled StapelPosId with a lowercase d, unlike StapelPosID in the 513 item.
		/// EdiImportVDASatz514Set uses this same spelling as its clause name, so the two must
		/// change together.
		/// </summary>
		public const string StapelPosIdFieldID = "StapelPosId";
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// Numbering starts at 6, so the IDs and properties in this class run from Abrufdatum_6 to
		/// KHKBelPosId_13, with no groups 1 to 5.
		/// </summary>
		public const string Abrufdatum_6FieldID = "Abrufdatum_6";

  /// <summary>Abrufdatum_6</summary>
 		public string Abrufdatum_6
 		{
 			get
 			{
 				 // Abrufdatum_6 uses GetNullableString while Abrufdatum_6Value uses GetString on
 				 // the same ID. Whatever separates the two for an unset field is decided inside
 				 // those base getters.
 				 return GetNullableString(Abrufdatum_6FieldID);				 
			}
 			// Abrufdatum_6Value has no setter, so this indexer write is the typed way to change
 			// the field; the twin only mirrors it.
 			set { this[Abrufdatum_6FieldID] = value; }
 		}		
        /// <summary>Abrufdatum_6</summary>
        [HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String Abrufdatum_6Value
        {
			// Browsable(false) hides this read-only mirror from property grids, so only
			// Abrufdatum_6 is shown there.
			get { return GetString(Abrufdatum_6FieldID); }
        }
		public const string Abrufmenge_6FieldID = "Abrufmenge_6";

  /// <summary>Abrufmenge_6</summary>
 		public Nullable<Int32> Abrufmenge_6
 		{
 			get
 			{
 				 return GetNullableInt32(Abrufmenge_6FieldID);				 
			}
 			set { this[Abrufmenge_6FieldID] = value; }
 		}		
        /// <summary>Abrufmenge_6</summary>
        [HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int32 Abrufmenge_6Value
        {
			// GetInt32 feeds a plain Int32, which has no null, so this twin cannot show that
			// Abrufmenge_6 is unset; use the nullable property when that matters.
			get { return GetInt32(Abrufmenge_6FieldID); }
        }
		/// <summary>
		/// The KHKBelPosId_6 ID is declared in its group, but its property sits with the other
		/// KHKBelPosId properties below, as a plain int with no twin.
		/// </summary>
		public const string KHKBelPosId_6FieldID = "KHKBelPosId_6";
		/// <summary>
		/// Groups 7 through 13 copy group 6 exactly apart from the numeric suffix. Keeping each
		/// group's three IDs and property names on one suffix is what ties its date, quantity and
		/// KHKBelPosId together.
		/// </summary>
		public const string Abrufdatum_7FieldID = "Abrufdatum_7";

  /// <summary>Abrufdatum_7</summary>
 		public string Abrufdatum_7
 		{
 			get
 			{
 				 return GetNullableString(Abrufdatum_7FieldID);				 
			}
 			set { this[Abrufdatum_7FieldID] = value; }
 		}		
        /// <summary>Abrufdatum_7</summary>
        [HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String Abrufdatum_7Value
        {
			get { return GetString(Abrufdatum_7FieldID); }
        }
		public const string Abrufmenge_7FieldID = "Abrufmenge_7";

  /// <summary>Abrufmenge_7</summary>
 		public Nullable<Int32> Abrufmenge_7
 		{
 			get
 			{
 				 return GetNullableInt32(Abrufmenge_7FieldID);				 
			}
 			set { this[Abrufmenge_7FieldID] = value; }
 		}		
        /// <summary>Abrufmenge_7</summary>
        [HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int32 Abrufmenge_7Value
        {
			get { return GetInt32(Abrufmenge_7FieldID); }
        }
		public const string KHKBelPosId_7FieldID = "KHKBelPosId_7";
		public const string Abrufdatum_8FieldID = "Abrufdatum_8";

  /// <summary>Abrufdatum_8</summary>
 		public string Abrufdatum_8
 		{
 			get
 			{
 				 return GetNullableString(Abrufdatum_8FieldID);				 
			}
 			set { this[Abrufdatum_8FieldID] = value; }
 		}		
        /// <summary>Abrufdatum_8</summary>
        [HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String Abrufdatum_8Value
        {
			get { return GetString(Abrufdatum_8FieldID); }
        }
		public const string Abrufmenge_8FieldID = "Abrufmenge_8";

  /// <summary>Abrufmenge_8</summary>
 		public Nullable<Int32> Abrufmenge_8
 		{
 			get
 			{
 				 return GetNullableInt32(Abrufmenge_8FieldID);				 
			}
 			set { this[Abrufmenge_8FieldID] = value; }
 		}		
        /// <summary>Abrufmenge_8</summary>
        [HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int32 Abrufmenge_8Value
        {
			get { return GetInt32(Abrufmenge_8FieldID); }
        }
		public const string KHKBelPosId_8FieldID = "KHKBelPosId_8";
		public const string Abrufdatum_9FieldID = "Abrufdatum_9";

  /// <summary>Abrufdatum_9</summary>
 		public string Abrufdatum_9
 		{
 			get
 			{
 				 return GetNullableString(Abrufdatum_9FieldID);				 
			}
 			set { this[Abrufdatum_9FieldID] = value; }
 		}		
        /// <summary>Abrufdatum_9</summary>
        [HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String Abrufdatum_9Value
        {
			get { return GetString(Abrufdatum_9FieldID); }
        }
		public const string Abrufmenge_9FieldID = "Abrufmenge_9";

  /// <summary>Abrufmenge_9</summary>
 		public Nullable<Int32> Abrufmenge_9
 		{
 			get
 			{
 				 return GetNullableInt32(Abrufmenge_9FieldID);				 
			}
 			set { this[Abrufmenge_9FieldID] = value; }
 		}		
        /// <summary>Abrufmenge_9</summary>
        [HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int32 Abrufmenge_9Value
        {
			get { return GetInt32(Abrufmenge_9FieldID); }
        }
		public const string KHKBelPosId_9FieldID = "KHKBelPosId_9";
		public const string Abrufdatum_10FieldID = "Abrufdatum_10";

  /// <summary>Abrufdatum_10</summary>
 		public string Abrufdatum_10
 		{
 			get
 			{
 				 return GetNullableString(Abrufdatum_10FieldID);				 
			}
 			set { this[Abrufdatum_10FieldID] = value; }
 		}		
        /// <summary>Abrufdatum_10</summary>
        [HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String Abrufdatum_10Value
        {
			get { return GetString(Abrufdatum_10FieldID); }
        }
		public const string Abrufmenge_10FieldID = "Abrufmenge_10";

  /// <summary>Abrufmenge_10</summary>
 		public Nullable<Int32> Abrufmenge_10
 		{
 			get
 			{
 				 return GetNullableInt32(Abrufmenge_10FieldID);				 
			}
 			set { this[Abrufmenge_10FieldID] = value; }
 		}		
        /// <summary>Abrufmenge_10</summary>
        [HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int32 Abrufmenge_10Value
        {
			get { return GetInt32(Abrufmenge_10FieldID); }
        }
		public const string KHKBelPosId_10FieldID = "KHKBelPosId_10";
		public const string Abrufdatum_11FieldID = "Abrufdatum_11";

  /// <summary>Abrufdatum_11</summary>
 		public string Abrufdatum_11
 		{
 			get
 			{
 				 return GetNullableString(Abrufdatum_11FieldID);				 
			}
 			set { this[Abrufdatum_11FieldID] = value; }
 		}		
        /// <summary>Abrufdatum_11</summary>
        [HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String Abrufdatum_11Value
        {
			get { return GetString(Abrufdatum_11FieldID); }
        }
		public const string Abrufmenge_11FieldID = "Abrufmenge_11";

  /// <summary>Abrufmenge_11</summary>
 		public Nullable<Int32> Abrufmenge_11
 		{
 			get
 			{
 				 return GetNullableInt32(Abrufmenge_11FieldID);				 
			}
 			set { this[Abrufmenge_11FieldID] = value; }
 		}		
        /// <summary>Abrufmenge_11</summary>
        [HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int32 Abrufmenge_11Value
        {
			get { return GetInt32(Abrufmenge_11FieldID); }
        }
		public const string KHKBelPosId_11FieldID = "KHKBelPosId_11";
		public const string Abrufdatum_12FieldID = "Abrufdatum_12";

  /// <summary>Abrufdatum_12</summary>
 		public string Abrufdatum_12
 		{
 			get
 			{
 				 return GetNullableString(Abrufdatum_12FieldID);				 
			}
 			set { this[Abrufdatum_12FieldID] = value; }
 		}		
        /// <summary>Abrufdatum_12</summary>
        [HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String Abrufdatum_12Value
        {
			get { return GetString(Abrufdatum_12FieldID); }
        }
		public const string Abrufmenge_12FieldID = "Abrufmenge_12";

  /// <summary>Abrufmenge_12</summary>
 		public Nullable<Int32> Abrufmenge_12
 		{
 			get
 			{
 				 return GetNullableInt32(Abrufmenge_12FieldID);				 
			}
 			set { this[Abrufmenge_12FieldID] = value; }
 		}		
        /// <summary>Abrufmenge_12</summary>
        [HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int32 Abrufmenge_12Value
        {
			get { return GetInt32(Abrufmenge_12FieldID); }
        }
		public const string KHKBelPosId_12FieldID = "KHKBelPosId_12";
		public const string Abrufdatum_13FieldID = "Abrufdatum_13";

  /// <summary>Abrufdatum_13</summary>
 		public string Abrufdatum_13
 		{
 			get
 			{
 				 return GetNullableString(Abrufdatum_13FieldID);				 
			}
 			set { this[Abrufdatum_13FieldID] = value; }
 		}		
        /// <summary>Abrufdatum_13</summary>
        [HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String Abrufdatum_13Value
        {
			get { return GetString(Abrufdatum_13FieldID); }
        }
		public const string Abrufmenge_13FieldID = "Abrufmenge_13";

  /// <summary>Abrufmenge_13</summary>
 		public Nullable<Int32> Abrufmenge_13
 		{
 			get
 			{
 				 return GetNullableInt32(Abrufmenge_13FieldID);				 
			}
 			set { this[Abrufmenge_13FieldID] = value; }
 		}		
        /// <summary>Abrufmenge_13</summary>
        [HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int32 Abrufmenge_13Value
        {
			get { return GetInt32(Abrufmenge_13FieldID); }
        }
		public const string KHKBelPosId_13FieldID = "KHKBelPosId_13";
		public const string TimestampFieldID = "Timestamp";
		#endregion
		#region Simple Property Accessor Definitions
                        /// <summary>Id</summary>
 		public int Id
 		{
 			get
 			{
 				 // Id is a plain int; Fetch by id filters on it and Delete sets nothing else.
 				 return GetInt32(IdFieldID);				 
			}
 			set { this[IdFieldID] = value; }
 		}		
                        /// <summary>StapelPosId</summary>
 		public int StapelPosId
 		{
 			get
 			{
 				 // EdiImportVDASatz514Set queries this field with the literal "StapelPosId", which
 				 // must keep matching StapelPosIdFieldID.
 				 return GetInt32(StapelPosIdFieldID);				 
			}
 			set { this[StapelPosIdFieldID] = value; }
 		}		
                        /// <summary>Mandant</summary>
 		public short Mandant
 		{
 			get
 			{
 				 // Mandant is a short from GetInt16, the same type the set's Mandant Fetch
 				 // overload takes.
 				 return GetInt16(MandantFieldID);				 
			}
 			set { this[MandantFieldID] = value; }
 		}		
                        /// <summary>KHKBelPosId_6</summary>
 		public int KHKBelPosId_6
 		{
 			get
 			{
 				 // KHKBelPosId_6 to KHKBelPosId_13 are plain ints with setters, one per group, and
 				 // unlike the Abrufmenge fields they have no nullable form.
 				 return GetInt32(KHKBelPosId_6FieldID);				 
			}
 			set { this[KHKBelPosId_6FieldID] = value; }
 		}		
                        /// <summary>KHKBelPosId_7</summary>
 		public int KHKBelPosId_7
 		{
 			get
 			{
 				 return GetInt32(KHKBelPosId_7FieldID);				 
			}
 			set { this[KHKBelPosId_7FieldID] = value; }
 		}		
                        /// <summary>KHKBelPosId_8</summary>
 		public int KHKBelPosId_8
 		{
 			get
 			{
 				 return GetInt32(KHKBelPosId_8FieldID);				 
			}
 			set { this[KHKBelPosId_8FieldID] = value; }
 		}		
                        /// <summary>KHKBelPosId_9</summary>
 		public int KHKBelPosId_9
 		{
 			get
 			{
 				 return GetInt32(KHKBelPosId_9FieldID);				 
			}
 			set { this[KHKBelPosId_9FieldID] = value; }
 		}		
                        /// <summary>KHKBelPosId_10</summary>
 		public int KHKBelPosId_10
 		{
 			get
 			{
 				 return GetInt32(KHKBelPosId_10FieldID);				 
			}
 			set { this[KHKBelPosId_10FieldID] = value; }
 		}		
                        /// <summary>KHKBelPosId_11</summary>
 		public int KHKBelPosId_11
 		{
 			get
 			{
 				 return GetInt32(KHKBelPosId_11FieldID);				 
			}
 			set { this[KHKBelPosId_11FieldID] = value; }
 		}		
                        /// <summary>KHKBelPosId_12</summary>
 		public int KHKBelPosId_12
 		{
 			get
 			{
 				 return GetInt32(KHKBelPosId_12FieldID);				 
			}
 			set { this[KHKBelPosId_12FieldID] = value; }
 		}		
                        /// <summary>KHKBelPosId_13</summary>
 		public int KHKBelPosId_13
 		{
 			get
 			{
 				 return GetInt32(KHKBelPosId_13FieldID);				 
			}
 			set { this[KHKBelPosId_13FieldID] = value; }
 		}		
		/// <summary>
		/// Timestamp shares the hidden, non-browsable marking of the Value twins but keeps a
		/// setter, so it can be written through the indexer.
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
		/// Creates an item with no adapter; Delete builds one this way, and Create is the path that
		/// sets Adapter.
		/// </summary>
		public EdiImportVDASatz514Item(){}
		public EdiImportVDASatz514Item(EdiImportVDASatz514Item source)
		{
            // State comes from source through the base Clone; the constructor sets nothing itself.
            base.Clone(source);
		}
		public override Type EntityType
		{
             // EdiImportVDASatz514Set returns this same type from its EntityType, so set and items
             // agree on the entity.
             get {return typeof(EdiImportVDASatz514Item);}
        }
		
        public static EdiImportVDASatz514Item Create(IEntityAdapter adapter)
        {
            // Gives back an empty item carrying the adapter; Id and every other field stay unset.
            return new EdiImportVDASatz514Item{Adapter = adapter};
        }
		
		public static EdiImportVDASatz514Item Fetch(IEntityAdapter adapter, int id)
		{
			// Passes false for uncommittedSnapshot: Fetch(adapter, 7) builds one clause Id = 7
			// with UncommittedSnapshot false.
			return Fetch(adapter, id, false);
		}

		public static EdiImportVDASatz514Item Fetch(IEntityAdapter adapter, int id, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();			
			
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(IdFieldID, id);
			
			return Fetch(adapter, parameters );
		}
	
		public static EdiImportVDASatz514Item Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Both id overloads arrive here; the list is handed to adapter.Fetch typed to this
			// class and its result returned unchanged.
			return adapter.Fetch<EdiImportVDASatz514Item>( parameters );
		}
		
		public static bool Delete( IEntityAdapter adapter, int id )
		{
            EdiImportVDASatz514Item item = new EdiImportVDASatz514Item();
            
			// The item carries only its Id, so TryDelete gets just the key.
			item.Id = id;
			
			// TryDelete's result is reduced to IsSucceeded, so the caller sees only true or false.
			return adapter.TryDelete( item ).IsSucceeded;
		}

		/// <summary>
		/// The body is empty, so any child entity passed in is ignored here.
		/// </summary>
		protected override void UpdateConstrainedData( IEntityItem childEntity)
		{
		}
	}
}
