/*
 * Maps one row keyed by RueckmeldungId and Mandant onto an entity whose fields sit in the base
 * class's string-keyed field store, and adds a set type that loads and searches many such rows.
 * Every property reads and writes through that store using the FieldID constants. The static
 * Create, Fetch and Delete methods turn a key into an item or into query parameters and hand it to
 * an IEntityAdapter. Two child sets, charges and serial numbers, are loaded on first access and
 * cached in Container. UpdateConstrainedData copies the parent key into items of those child
 * types.
 */
using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  #region PpsFfApMaRueckmeldungItem class

    [Serializable()]
  public class PpsFfApMaRueckmeldungItem : EntityItem
  {
        /// <summary>
        /// Each name here is both the key into the base field store and the clause name used by
        /// Fetch, so a property and its query address the same field only while they share the
        /// constant.
        /// </summary>
        public const string RueckmeldungIdFieldID = "RueckmeldungId";
        public const string MandantFieldID = "Mandant";
        public const string TypFieldID = "Typ";
        public const string PlatzIdFieldID = "PlatzId";
        public const string MengeFieldID = "Menge";
        public const string BelIDFaFieldID = "BelIDFa";
        public const string BelPosIDFaFieldID = "BelPosIDFa";
        public const string BelIDFieldID = "BelID";
        public const string BelPosIDFieldID = "BelPosID";
        public const string LagerJobIDFieldID = "LagerJobID";
        public const string LagerBuchIDFieldID = "LagerBuchID";
        public const string TimestampFieldID = "Timestamp";

        public PpsFfApMaRueckmeldungItem() : base()
        {
        }


        /// <summary>
        /// Sets only the two key fields and attaches no Adapter; Delete relies on this to build an
        /// item that carries nothing but its key.
        /// </summary>
        public PpsFfApMaRueckmeldungItem(int rueckmeldungId, short mandant)
          : base()
        {
            this.RueckmeldungId = rueckmeldungId;
            this.Mandant = mandant;
        }
		
		/// <summary>
		/// Clone copies every field from source, the key included, so the copy addresses the same
		/// RueckmeldungId and Mandant as the original.
		/// </summary>
		public PpsFfApMaRueckmeldungItem(PpsFfApMaRueckmeldungItem source)
		{
			Clone(source);
		}
		
		public int RueckmeldungId 
		{
			get { return GetInt32(RueckmeldungIdFieldID); }
			set { this[RueckmeldungIdFieldID] = value; }
		}  
		
		public short Mandant 
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}  
		public string Typ 
		{
			// Typ and the hidden TypValue below share one field; this one reads through
			// GetNullableString, TypValue through GetString.
			get { return GetNullableString(TypFieldID); }
			set { this[TypFieldID] = value; }
		}
		
  	/// <summary>
  	/// Hidden from data binding and from designers through Browsable(false), so bound views show
  	/// only the nullable Typ.
  	/// </summary>
  	[HiddenForDataBinding()]
		[Browsable(false)]
		public string TypValue { get { return GetString(TypFieldID); } }		
		/// <summary>
		/// Nullable like Typ, with a hidden PlatzIdValue twin that reads the same field through
		/// GetInt32.
		/// </summary>
		public int? PlatzId 
		{
			get { return GetNullableInt32(PlatzIdFieldID); }
			set { this[PlatzIdFieldID] = value; }
		}
		
  	[HiddenForDataBinding()]
		[Browsable(false)]
		public int PlatzIdValue { get { return GetInt32(PlatzIdFieldID); } }		
		/// <summary>
		/// Menge and the Bel and Lager ids below are non-nullable and have no hidden ...Value twin.
		/// </summary>
		public decimal Menge 
		{
			get { return GetDecimal(MengeFieldID); }
			set { this[MengeFieldID] = value; }
		}  
		public int BelIDFa 
		{
			get { return GetInt32(BelIDFaFieldID); }
			set { this[BelIDFaFieldID] = value; }
		}  
		public int BelPosIDFa 
		{
			get { return GetInt32(BelPosIDFaFieldID); }
			set { this[BelPosIDFaFieldID] = value; }
		}  
		public int BelID 
		{
			get { return GetInt32(BelIDFieldID); }
			set { this[BelIDFieldID] = value; }
		}  
		public int BelPosID 
		{
			get { return GetInt32(BelPosIDFieldID); }
			set { this[BelPosIDFieldID] = value; }
		}  
		public int LagerJobID 
		{
			get { return GetInt32(LagerJobIDFieldID); }
			set { this[LagerJobIDFieldID] = value; }
		}  
		public int LagerBuchID 
		{
			get { return GetInt32(LagerBuchIDFieldID); }
			set { this[LagerBuchIDFieldID] = value; }
		}  
		
  	/// <summary>
  	/// Kept out of data binding and designers; the byte array is stored and returned through the
  	/// same field key as any other value.
  	/// </summary>
  	[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp 
		{
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		
      
    /// <summary>
    /// Reports the concrete item type to the base class.
    /// </summary>
    public override Type EntityType { get { return typeof(PpsFfApMaRueckmeldungItem); } }

            /// <summary>
            /// The first get finds no entry under "RelatedPpsFfMaRmChargen" in Container, loads the
            /// set through GetRelatedPpsFfMaRmChargen, links it to this item and caches it; later
            /// gets return the cached instance without another query.
            /// </summary>
            [TypeContainedAttribute(typeof(PpsFfMaRmChargenItem))]
        public PpsFfMaRmChargenSet RelatedPpsFfMaRmChargen
        {
            get
            {
                PpsFfMaRmChargenSet relatedSet = (PpsFfMaRmChargenSet)Container.GetChild("RelatedPpsFfMaRmChargen");

                if (relatedSet == null)
                {
                    relatedSet = GetRelatedPpsFfMaRmChargen();
                    // Parent is set before the set is cached, so every caller that receives the
                    // set gets one already linked to this item.
                    relatedSet.Parent = this;
                    Container.AddChild("RelatedPpsFfMaRmChargen", relatedSet);
                }

                return relatedSet;
            }
        }
            /// <summary>
            /// Same load-once-and-cache pattern as RelatedPpsFfMaRmChargen, stored in Container
            /// under "RelatedPpsFfMaRmSerienNr".
            /// </summary>
            [TypeContainedAttribute(typeof(PpsFfMaRmSerienNrItem))]
        public PpsFfMaRmSerienNrSet RelatedPpsFfMaRmSerienNr
        {
            get
            {
                PpsFfMaRmSerienNrSet relatedSet = (PpsFfMaRmSerienNrSet)Container.GetChild("RelatedPpsFfMaRmSerienNr");

                if (relatedSet == null)
                {
                    relatedSet = GetRelatedPpsFfMaRmSerienNr();
                    relatedSet.Parent = this;
                    Container.AddChild("RelatedPpsFfMaRmSerienNr", relatedSet);
                }

                return relatedSet;
            }
        }
      
          #region static methods

    /// <summary>
    /// Builds an item with its key and the adapter attached; nothing is sent to the adapter here.
    /// </summary>
    public static PpsFfApMaRueckmeldungItem Create(IEntityAdapter adapter, int rueckmeldungId, short mandant)
    {
      return new PpsFfApMaRueckmeldungItem(rueckmeldungId, mandant) { Adapter = adapter };
    }

    /// <summary>
    /// Reads with uncommittedSnapshot set to false.
    /// </summary>
    public static PpsFfApMaRueckmeldungItem Fetch(IEntityAdapter adapter, int rueckmeldungId, short mandant)
    {
      return Fetch(adapter, rueckmeldungId, mandant, false);
    }

    /// <summary>
    /// Adds the two key values as clause parameters named by the FieldID constants and carries the
    /// flag in UncommittedSnapshot, then delegates to the parameter-list overload.
    /// </summary>
    public static PpsFfApMaRueckmeldungItem Fetch(IEntityAdapter adapter, int rueckmeldungId, short mandant, bool uncommittedSnapshot)
    {
      QueryParameterList parameters = new QueryParameterList 
      {
        UncommittedSnapshot = uncommittedSnapshot,
      };

      parameters.AddClauseParameter(RueckmeldungIdFieldID, rueckmeldungId);
      parameters.AddClauseParameter(MandantFieldID, mandant);
      return Fetch(adapter, parameters);
    }

    public static PpsFfApMaRueckmeldungItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
      // All Fetch overloads of the item end here, with the adapter producing the item.
      return adapter.Fetch<PpsFfApMaRueckmeldungItem>(parameters);
    }

    /// <summary>
    /// Deletes by key without loading the row first: a key-only item goes to TryDelete and only
    /// IsSucceeded is returned, so any failure detail is dropped. For example, Delete(adapter, 17,
    /// 1) sends an item with RueckmeldungId 17 and Mandant 1.
    /// </summary>
    public static bool Delete(IEntityAdapter adapter, int rueckmeldungId, short mandant)
    {
			PpsFfApMaRueckmeldungItem item = new PpsFfApMaRueckmeldungItem(rueckmeldungId, mandant);
			var result = adapter.TryDelete(item);
			return result.IsSucceeded;
    }

            /// <summary>
            /// A New item has no stored children, so it gets an empty set and Adapter is not used;
            /// any other state fetches charges by this item's RueckmeldungId and Mandant with
            /// uncommittedSnapshot false.
            /// </summary>
            public PpsFfMaRmChargenSet GetRelatedPpsFfMaRmChargen()
        {
            if (State == EntityDataState.New)
                return new PpsFfMaRmChargenSet();

            return PpsFfMaRmChargenSet.Fetch(Adapter, RueckmeldungId, Mandant, false);
        }
            /// <summary>
            /// Same rule as GetRelatedPpsFfMaRmChargen: empty set when New, otherwise a fetch by
            /// this item's key.
            /// </summary>
            public PpsFfMaRmSerienNrSet GetRelatedPpsFfMaRmSerienNr()
        {
            if (State == EntityDataState.New)
                return new PpsFfMaRmSerienNrSet();

            return PpsFfMaRmSerienNrSet.Fetch(Adapter, RueckmeldungId, Mandant, false);
        }
      #endregion

      #region constrained updates
      
      /// <summary>
      /// A child of either related item type receives this item's RueckmeldungId and Mandant, so
      /// its key parts match the parent; a child of any other type is left unchanged.
      /// </summary>
      protected override void UpdateConstrainedData(IEntityItem childEntity)
      {
                        if (childEntity is PpsFfMaRmChargenItem)
        {
            ((PpsFfMaRmChargenItem)childEntity).RueckmeldungId = RueckmeldungId;
            ((PpsFfMaRmChargenItem)childEntity).Mandant = Mandant;
        }
        else if (childEntity is PpsFfMaRmSerienNrItem)
        {
            ((PpsFfMaRmSerienNrItem)childEntity).RueckmeldungId = RueckmeldungId;
            ((PpsFfMaRmSerienNrItem)childEntity).Mandant = Mandant;
        }        
      }

      #endregion
  }
  #endregion

  #region PpsFfApMaRueckmeldungSet class

    [Serializable()]
  public class PpsFfApMaRueckmeldungSet : EntitySet<PpsFfApMaRueckmeldungItem>
  {
    #region ctor's

    public PpsFfApMaRueckmeldungSet() : base()
    {
    
    }
    #endregion

    #region public properties

    public override Type EntityType { get { return typeof(PpsFfApMaRueckmeldungItem); } }

    #endregion

    #region static methods
		
/// <summary>
/// Loads every item of one Mandant with uncommittedSnapshot false.
/// </summary>
public static PpsFfApMaRueckmeldungSet Fetch(IEntityAdapter adapter, short mandant)
    {
			return Fetch(adapter, mandant, false);
    }

    public static PpsFfApMaRueckmeldungSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
    {
      QueryParameterList parameters = new QueryParameterList 
			{ 
			  UncommittedSnapshot = uncommittedSnapshot,
      };

			// Mandant is the only clause, so the result holds all RueckmeldungId values under that
			// Mandant.
			parameters.AddClauseParameter("Mandant", mandant);
      return Fetch(adapter, parameters);
    }
		
    public static PpsFfApMaRueckmeldungSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
      return adapter.Fetch<PpsFfApMaRueckmeldungSet>(parameters);
    }
		

    /// <summary>
    /// Searches only the items already held in this set, not the adapter, and FindFirst returns the
    /// first one whose RueckmeldungId and Mandant are both equal to the arguments.
    /// </summary>
    public PpsFfApMaRueckmeldungItem FindItem(int rueckmeldungId, short mandant)
    {
      PredicatePropertyCollection clauseParameters = new PredicatePropertyCollection();
      clauseParameters.AddEquals("RueckmeldungId", rueckmeldungId);
			clauseParameters.AddEquals("Mandant", mandant);
      return FindFirst(clauseParameters);
    }

    #endregion
  }
  #endregion
}
