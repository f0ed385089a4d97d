/*
 * Maps a header row keyed by BelId and Mandant onto an entity whose fields hold dates, numbers,
 * texts, an address block and a done flag. Its position rows are exposed as a child set that is
 * loaded on first access. Fields sit in the base class's field store under the FieldID constants.
 * Most optional fields have a nullable property plus a hidden ...Value twin that reads the same
 * field through a non-nullable getter. The static Create, Fetch and Delete methods turn a key into
 * an item or into query parameters for an IEntityAdapter. UpdateConstrainedData copies the header
 * key into each position item so children stay tied to this header.
 */
using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  #region PpsFfBeistellItem class

    [Serializable()]
  public class PpsFfBeistellItem : EntityItem
  {
        public const string BelIdFieldID = "BelId";
        public const string MandantFieldID = "Mandant";
        public const string BearbeiterFieldID = "Bearbeiter";
        public const string BelegdatumFieldID = "Belegdatum";
        public const string BelegnummerFieldID = "Belegnummer";
        public const string BelegjahrFieldID = "Belegjahr";
        public const string KopftextFieldID = "Kopftext";
        public const string FusstextFieldID = "Fusstext";
        public const string KtoFieldID = "Kto";
        public const string AdresseFieldID = "Adresse";
        public const string MatchcodeFieldID = "Matchcode";
        public const string AnredeFieldID = "Anrede";
        public const string Name1FieldID = "Name1";
        public const string Name2FieldID = "Name2";
        public const string ZusatzFieldID = "Zusatz";
        public const string StrasseFieldID = "Strasse";
        public const string LandFieldID = "Land";
        public const string PLZFieldID = "PLZ";
        public const string OrtFieldID = "Ort";
        public const string IstErledigtFieldID = "IstErledigt";
        public const string TimestampFieldID = "Timestamp";

        public PpsFfBeistellItem() : base()
        {
        }


        /// <summary>
        /// Sets only BelId and Mandant; Delete uses this to build a key-only item.
        /// </summary>
        public PpsFfBeistellItem(int belId, short mandant)
          : base()
        {
            this.BelId = belId;
            this.Mandant = mandant;
        }
		
        /// <summary>
        /// Clone copies every field, then BelId is set to 0, so the copy keeps Mandant and all
        /// header data but does not carry the source's BelId.
        /// </summary>
        public PpsFfBeistellItem(PpsFfBeistellItem source)
        {
            Clone(source);  
            BelId = 0; 
            
        }
		public int BelId 
		{
			get { return GetInt32(BelIdFieldID); }
			set { this[BelIdFieldID] = value; }
		}  
		public short Mandant 
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}  
		/// <summary>
		/// Like the other optional text fields below, this one reads through GetNullableString, and
		/// its hidden ...Value twin reads the same field through GetString.
		/// </summary>
		public string Bearbeiter 
		{
			get { return GetNullableString(BearbeiterFieldID); }
			set { this[BearbeiterFieldID] = value; }
		}
		
  	[HiddenForDataBinding()]
		[Browsable(false)]
		public string BearbeiterValue { get { return GetString(BearbeiterFieldID); } }		
		/// <summary>
		/// Nullable date; BelegdatumValue reads the same field as a plain DateTime through
		/// GetDateTime.
		/// </summary>
		public DateTime? Belegdatum 
		{
			get { return GetNullableDateTime(BelegdatumFieldID); }
			set { this[BelegdatumFieldID] = value; }
		}
		
  	[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime BelegdatumValue { get { return GetDateTime(BelegdatumFieldID); } }		
		/// <summary>
		/// Belegnummer and Belegjahr are nullable ints, each with a hidden ...Value twin that reads
		/// through GetInt32.
		/// </summary>
		public int? Belegnummer 
		{
			get { return GetNullableInt32(BelegnummerFieldID); }
			set { this[BelegnummerFieldID] = value; }
		}
		
  	[HiddenForDataBinding()]
		[Browsable(false)]
		public int BelegnummerValue { get { return GetInt32(BelegnummerFieldID); } }		
		public int? Belegjahr 
		{
			get { return GetNullableInt32(BelegjahrFieldID); }
			set { this[BelegjahrFieldID] = value; }
		}
		
  	[HiddenForDataBinding()]
		[Browsable(false)]
		public int BelegjahrValue { get { return GetInt32(BelegjahrFieldID); } }		
		public string Kopftext 
		{
			get { return GetNullableString(KopftextFieldID); }
			set { this[KopftextFieldID] = value; }
		}
		
  	[HiddenForDataBinding()]
		[Browsable(false)]
		public string KopftextValue { get { return GetString(KopftextFieldID); } }		
		public string Fusstext 
		{
			get { return GetNullableString(FusstextFieldID); }
			set { this[FusstextFieldID] = value; }
		}
		
  	[HiddenForDataBinding()]
		[Browsable(false)]
		public string FusstextValue { get { return GetString(FusstextFieldID); } }		
		public string Kto 
		{
			get { return GetNullableString(KtoFieldID); }
			set { this[KtoFieldID] = value; }
		}
		
  	[HiddenForDataBinding()]
		[Browsable(false)]
		public string KtoValue { get { return GetString(KtoFieldID); } }		
		/// <summary>
		/// Adresse is an int field, unlike the string address parts that follow it.
		/// </summary>
		public int? Adresse 
		{
			get { return GetNullableInt32(AdresseFieldID); }
			set { this[AdresseFieldID] = value; }
		}
		
  	[HiddenForDataBinding()]
		[Browsable(false)]
		public int AdresseValue { get { return GetInt32(AdresseFieldID); } }		
		public string Matchcode 
		{
			get { return GetNullableString(MatchcodeFieldID); }
			set { this[MatchcodeFieldID] = value; }
		}
		
  	[HiddenForDataBinding()]
		[Browsable(false)]
		public string MatchcodeValue { get { return GetString(MatchcodeFieldID); } }		
		public string Anrede 
		{
			get { return GetNullableString(AnredeFieldID); }
			set { this[AnredeFieldID] = value; }
		}
		
  	[HiddenForDataBinding()]
		[Browsable(false)]
		public string AnredeValue { get { return GetString(AnredeFieldID); } }		
		public string Name1 
		{
			get { return GetNullableString(Name1FieldID); }
			set { this[Name1FieldID] = value; }
		}
		
  	[HiddenForDataBinding()]
		[Browsable(false)]
		public string Name1Value { get { return GetString(Name1FieldID); } }		
		public string Name2 
		{
			get { return GetNullableString(Name2FieldID); }
			set { this[Name2FieldID] = value; }
		}
		
  	[HiddenForDataBinding()]
		[Browsable(false)]
		public string Name2Value { get { return GetString(Name2FieldID); } }		
		public string Zusatz 
		{
			get { return GetNullableString(ZusatzFieldID); }
			set { this[ZusatzFieldID] = value; }
		}
		
  	[HiddenForDataBinding()]
		[Browsable(false)]
		public string ZusatzValue { get { return GetString(ZusatzFieldID); } }		
		public string Strasse 
		{
			get { return GetNullableString(StrasseFieldID); }
			set { this[StrasseFieldID] = value; }
		}
		
  	[HiddenForDataBinding()]
		[Browsable(false)]
		public string StrasseValue { get { return GetString(StrasseFieldID); } }		
		public string Land 
		{
			get { return GetNullableString(LandFieldID); }
			set { this[LandFieldID] = value; }
		}
		
  	[HiddenForDataBinding()]
		[Browsable(false)]
		public string LandValue { get { return GetString(LandFieldID); } }		
		
		public string PLZ 
		{
			get { return GetNullableString(PLZFieldID); }
			set { this[PLZFieldID] = value; }
		}
		
  	[HiddenForDataBinding()]
		[Browsable(false)]
		public string PLZValue { get { return GetString(PLZFieldID); } }		
		public string Ort 
		{
			get { return GetNullableString(OrtFieldID); }
			set { this[OrtFieldID] = value; }
		}
		
  	[HiddenForDataBinding()]
		[Browsable(false)]
		public string OrtValue { get { return GetString(OrtFieldID); } }		
		/// <summary>
		/// The flag is stored as a short, not as a bool, so the getter and setter convert in both
		/// directions.
		/// </summary>
		public bool IstErledigt 
		{
          
            // Convert.ToBoolean is true for any nonzero short, so a stored 1 and a stored -1 both
            // read as true and only 0 reads as false.
            get { return Convert.ToBoolean(this.GetInt16(IstErledigtFieldID)); }
            // Writes always store -1 or 0. A stored 1 that is read (true) and written back
            // therefore becomes -1.
            set { if (value) this[IstErledigtFieldID] = (short)-1; else this[IstErledigtFieldID] = (short)0; }
		}
		
  	/// <summary>
  	/// Kept out of data binding and designers; read and written as a raw byte array.
  	/// </summary>
  	[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp 
		{
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
      
    public override Type EntityType { get { return typeof(PpsFfBeistellItem); } }

            /// <summary>
            /// Loaded once and cached in Container under "RelatedPpsFfBeistellPos"; later gets
            /// return the same set instance.
            /// </summary>
            [TypeContainedAttribute(typeof(PpsFfBeistellPosItem))]
        public PpsFfBeistellPosSet RelatedPpsFfBeistellPos
        {
            get
            {
                PpsFfBeistellPosSet relatedSet = (PpsFfBeistellPosSet)Container.GetChild("RelatedPpsFfBeistellPos");

                // Only the first get reaches this branch, and the set is linked to this header
                // through Parent before it is cached under the key that GetChild looks up.
                if (relatedSet == null)
                {
                    relatedSet = GetRelatedPpsFfBeistellPos();
                    relatedSet.Parent = this;
                    Container.AddChild("RelatedPpsFfBeistellPos", relatedSet);
                }

                return relatedSet;
            }
        }
      
          #region static methods

    /// <summary>
    /// Attaches the adapter to a key-only item; nothing is sent to the adapter here.
    /// </summary>
    public static PpsFfBeistellItem Create(IEntityAdapter adapter, int belId, short mandant)
    {
      return new PpsFfBeistellItem(belId, mandant) { Adapter = adapter };
    }

    /// <summary>
    /// Reads with uncommittedSnapshot set to false.
    /// </summary>
    public static PpsFfBeistellItem Fetch(IEntityAdapter adapter, int belId, short mandant)
    {
      return Fetch(adapter, belId, mandant, false);
    }

    /// <summary>
    /// BelId and Mandant become the clause parameters, and the flag goes into UncommittedSnapshot
    /// before the call to the parameter-list overload.
    /// </summary>
    public static PpsFfBeistellItem Fetch(IEntityAdapter adapter, int belId, short mandant, bool uncommittedSnapshot)
    {
      QueryParameterList parameters = new QueryParameterList 
      {
        UncommittedSnapshot = uncommittedSnapshot,
      };

      parameters.AddClauseParameter(BelIdFieldID, belId);
      parameters.AddClauseParameter(MandantFieldID, mandant);
      return Fetch(adapter, parameters);
    }

    public static PpsFfBeistellItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
      return adapter.Fetch<PpsFfBeistellItem>(parameters);
    }

    /// <summary>
    /// Builds a key-only item and deletes it through TryDelete, returning only IsSucceeded; the row
    /// is not loaded first.
    /// </summary>
    public static bool Delete(IEntityAdapter adapter, int belId, short mandant)
    {
			PpsFfBeistellItem item = new PpsFfBeistellItem(belId, mandant);
			var result = adapter.TryDelete(item);
			return result.IsSucceeded;
    }

            /// <summary>
            /// A New header has no stored positions, so it gets an empty set without a query;
            /// otherwise the positions are fetched by BelId and Mandant with uncommittedSnapshot
            /// false.
            /// </summary>
            public PpsFfBeistellPosSet GetRelatedPpsFfBeistellPos()
        {
            if (State == EntityDataState.New)
                return new PpsFfBeistellPosSet();

            return PpsFfBeistellPosSet.Fetch(Adapter, BelId, Mandant, false);
        }
      #endregion

      #region constrained updates
      
      /// <summary>
      /// Only PpsFfBeistellPosItem children receive this header's BelId and Mandant; a child of any
      /// other type is left unchanged.
      /// </summary>
      protected override void UpdateConstrainedData(IEntityItem childEntity)
      {
                        if (childEntity is PpsFfBeistellPosItem)
        {
            ((PpsFfBeistellPosItem)childEntity).BelId = BelId;
            ((PpsFfBeistellPosItem)childEntity).Mandant = Mandant;
        }        
      }

      #endregion
  }
  #endregion
}
