/*
 * Maps a charge row identified by a five-part key, BelId, BelPosId, PlatzId, Mandant and the
 * Charge string, with an optional quantity. A set type loads these rows by Mandant or by the first
 * four key parts. The item has no child sets, so its UpdateConstrainedData does nothing. Create,
 * Fetch and Delete on the item each need the full key. The set's four-part Fetch leaves out Charge
 * and so returns every charge for that combination.
 */
using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  #region PpsFfBeistellPosChargenItem class

    [Serializable()]
  public class PpsFfBeistellPosChargenItem : EntityItem
  {
        public const string BelIdFieldID = "BelId";
        public const string BelPosIdFieldID = "BelPosId";
        public const string PlatzIdFieldID = "PlatzId";
        public const string MandantFieldID = "Mandant";
        public const string ChargeFieldID = "Charge";
        public const string MengeFieldID = "Menge";
        public const string TimestampFieldID = "Timestamp";

        public PpsFfBeistellPosChargenItem() : base()
        {
        }


        /// <summary>
        /// All five key parts are set here, and Delete uses this constructor to build its key-only
        /// item.
        /// </summary>
        public PpsFfBeistellPosChargenItem(int belId, int belPosId, int platzId, short mandant, string charge)
          : base()
        {
            this.BelId = belId;
            this.BelPosId = belPosId;
            this.PlatzId = platzId;
            this.Mandant = mandant;
            this.Charge = charge;
        }
		
        /// <summary>
        /// Clone copies every field, the full key included, so the copy addresses the same row.
        /// </summary>
        public PpsFfBeistellPosChargenItem(PpsFfBeistellPosChargenItem source)
        {
            Clone(source);  
            
        }
		public int BelId 
		{
			get { return GetInt32(BelIdFieldID); }
			set { this[BelIdFieldID] = value; }
		}  
		public int BelPosId 
		{
			get { return GetInt32(BelPosIdFieldID); }
			set { this[BelPosIdFieldID] = value; }
		}  
		public int PlatzId 
		{
			get { return GetInt32(PlatzIdFieldID); }
			set { this[PlatzIdFieldID] = value; }
		}  
		public short Mandant 
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}  
		/// <summary>
		/// Charge is a key part, read through GetString rather than a nullable getter, and it has
		/// no hidden ...Value twin.
		/// </summary>
		public string Charge 
		{
			get { return GetString(ChargeFieldID); }
			set { this[ChargeFieldID] = value; }
		}  
		/// <summary>
		/// Nullable quantity; MengeValue reads the same field as a plain decimal through
		/// GetDecimal.
		/// </summary>
		public decimal? Menge 
		{
			get { return GetNullableDecimal(MengeFieldID); }
			set { this[MengeFieldID] = value; }
		}
		
  	[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal MengeValue { get { return GetDecimal(MengeFieldID); } }		
		
  	[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp 
		{
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
      
    public override Type EntityType { get { return typeof(PpsFfBeistellPosChargenItem); } }

          #region static methods

    /// <summary>
    /// Builds an item from the five key parts and attaches the adapter; nothing is sent to it here.
    /// </summary>
    public static PpsFfBeistellPosChargenItem Create(IEntityAdapter adapter, int belId, int belPosId, int platzId, short mandant, string charge)
    {
      return new PpsFfBeistellPosChargenItem(belId, belPosId, platzId, mandant, charge) { Adapter = adapter };
    }

    public static PpsFfBeistellPosChargenItem Fetch(IEntityAdapter adapter, int belId, int belPosId, int platzId, short mandant, string charge)
    {
      return Fetch(adapter, belId, belPosId, platzId, mandant, charge, false);
    }

    /// <summary>
    /// Each of the five key parts becomes a clause parameter under its FieldID constant, so Fetch
    /// finds at most the one row with that exact key.
    /// </summary>
    public static PpsFfBeistellPosChargenItem Fetch(IEntityAdapter adapter, int belId, int belPosId, int platzId, short mandant, string charge, bool uncommittedSnapshot)
    {
      QueryParameterList parameters = new QueryParameterList 
      {
        UncommittedSnapshot = uncommittedSnapshot,
      };

      parameters.AddClauseParameter(BelIdFieldID, belId);
      parameters.AddClauseParameter(BelPosIdFieldID, belPosId);
      parameters.AddClauseParameter(PlatzIdFieldID, platzId);
      parameters.AddClauseParameter(MandantFieldID, mandant);
      parameters.AddClauseParameter(ChargeFieldID, charge);
      return Fetch(adapter, parameters);
    }

    public static PpsFfBeistellPosChargenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
      return adapter.Fetch<PpsFfBeistellPosChargenItem>(parameters);
    }

    /// <summary>
    /// Deletes by the full key without loading the row first; only TryDelete's IsSucceeded is
    /// returned.
    /// </summary>
    public static bool Delete(IEntityAdapter adapter, int belId, int belPosId, int platzId, short mandant, string charge)
    {
			PpsFfBeistellPosChargenItem item = new PpsFfBeistellPosChargenItem(belId, belPosId, platzId, mandant, charge);
			var result = adapter.TryDelete(item);
			return result.IsSucceeded;
    }
      #endregion

      #region constrained updates
      
      /// <summary>
      /// Left empty because this item has no related child sets whose keys need updating.
      /// </summary>
      protected override void UpdateConstrainedData(IEntityItem childEntity)
      {
      }

      #endregion
  }
  #endregion

    #region PpsFfBeistellPosChargenSet class

    [Serializable()]
  public class PpsFfBeistellPosChargenSet : EntitySet<PpsFfBeistellPosChargenItem>
  {
    #region ctor's

    public PpsFfBeistellPosChargenSet() : base()
    {
    
    }
    #endregion

    #region public properties

    public override Type EntityType { get { return typeof(PpsFfBeistellPosChargenItem); } }

    #endregion

    #region static methods
		
public static PpsFfBeistellPosChargenSet Fetch(IEntityAdapter adapter, short mandant)
    {
			return Fetch(adapter, mandant, false);
    }

    /// <summary>
    /// Mandant is the only clause, so every charge of every position under that Mandant is loaded.
    /// </summary>
    public static PpsFfBeistellPosChargenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
    {
      QueryParameterList parameters = new QueryParameterList 
			{ 
			  UncommittedSnapshot = uncommittedSnapshot,
      };

			parameters.AddClauseParameter("Mandant", mandant);
      return Fetch(adapter, parameters);
    }
		
    public static PpsFfBeistellPosChargenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
      return adapter.Fetch<PpsFfBeistellPosChargenSet>(parameters);
    }

    /// <summary>
    /// Filters only the items already held in this set by equality on all five key parts, and
    /// FindFirst returns the first match.
    /// </summary>
    public PpsFfBeistellPosChargenItem FindItem(int belId, int belPosId, int platzId, short mandant, string charge)
    {
      PredicatePropertyCollection clauseParameters = new PredicatePropertyCollection();
      clauseParameters.AddEquals("BelId", belId);
			clauseParameters.AddEquals("BelPosId", belPosId);
			clauseParameters.AddEquals("PlatzId", platzId);
			clauseParameters.AddEquals("Mandant", mandant);
			clauseParameters.AddEquals("Charge", charge);
      return FindFirst(clauseParameters);
    }

    /// <summary>
    /// Charge is not a clause here, so the result holds every charge of one BelId, BelPosId,
    /// PlatzId and Mandant. For example, (adapter, 5, 2, 3, 1, false) returns all charges with
    /// BelId 5, BelPosId 2 and PlatzId 3 under Mandant 1.
    /// </summary>
    public static PpsFfBeistellPosChargenSet Fetch(IEntityAdapter adapter,  int belId, int belPosId, int platzId, short mandant, bool uncommittedSnapshot )
    {
      QueryParameterList parameters = new QueryParameterList 
      { 
        UncommittedSnapshot = uncommittedSnapshot,
      };

      parameters.AddClauseParameter("BelId", belId);
      parameters.AddClauseParameter("BelPosId", belPosId);
      parameters.AddClauseParameter("PlatzId", platzId);
      parameters.AddClauseParameter("Mandant", mandant);
      return Fetch(adapter, parameters);
    }

    #endregion
  }
  #endregion
}
