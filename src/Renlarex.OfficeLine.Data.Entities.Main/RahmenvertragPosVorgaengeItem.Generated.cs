using System;
using System.ComponentModel;
using Renlarex.Core;
using Renlarex.Core.Collections;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region Entity
	/// <summary>
	/// RahmenvertragPosVorgaengeItem entity
	/// </summary>
	[Serializable()]
	public class RahmenvertragPosVorgaengeItem : EntityItem
	{
		#region Constants
		/// <summary>
		/// The key has three parts, RavPosId, VorPosId and Mandant, so a single position can be
		/// linked to several VorPosId values.
		/// </summary>
		public const string RavPosIdFieldID = "RavPosId";
		public const string VorPosIdFieldID = "VorPosId";
		public const string TypFieldID = "Typ";
		public const string MandantFieldID = "Mandant";
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Constructors
		/// <summary>
		/// Default c-tor
		/// </summary>
		public RahmenvertragPosVorgaengeItem()
			:base()
		{}

		/// <summary>
		/// C-tor setting the primary key(s)
		/// </summary>
		public RahmenvertragPosVorgaengeItem(int ravPosId, int vorPosId, short mandant)
		{
			// All three key fields must be set; an item keyed by only some of them would address a
			// different row or none.
			this.RavPosId = ravPosId;
			this.VorPosId = vorPosId;
			this.Mandant = mandant;
		}	
	
		/// <summary>
		/// C-tor to support cloning
		/// </summary>
		public RahmenvertragPosVorgaengeItem(RahmenvertragPosVorgaengeItem source)
		{
			// Unlike the position item's cloning constructor, this one keeps every key field, so
			// the clone addresses the same link row as its source.
			Clone(source);
		}	
		#endregion

		#region Properties
		/// <summary>
		/// Get/set RavPosId
		/// </summary>
		public int RavPosId
		{
			get { return GetInt32(RavPosIdFieldID) ; }
			set { this[RavPosIdFieldID] = value ; }
		}
		/// <summary>
		/// Get/set VorPosId
		/// </summary>
		public int VorPosId
		{
			get { return GetInt32(VorPosIdFieldID) ; }
			set { this[VorPosIdFieldID] = value ; }
		}
		/// <summary>
		/// Get/set Typ
		/// </summary>
		public string Typ
		{
			// Typ is not part of the key and has no nullable getter; it is read through GetString.
			get { return GetString(TypFieldID) ; }
			set { this[TypFieldID] = value ; }
		}
		/// <summary>
		/// Get/set Mandant
		/// </summary>
		public short Mandant
		{
			get { return GetInt16(MandantFieldID) ; }
			set { this[MandantFieldID] = value ; }
		}
		/// <summary>
        /// Get/set Timestamp
        /// </summary>
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
		public byte[] Timestamp
		{
			get { return GetBytes(TimestampFieldID) ; }
			set { this[TimestampFieldID] = value; }
		}


		/// <summary>
		/// Get the type of this instance
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(RahmenvertragPosVorgaengeItem) ; }
		}
		#endregion
		
		#region Create static methods
		/// <summary>
		/// Create an instance of the entity, settig the primary key(s)
		/// </summary>
		/// <param name="adapter">The adapter to be used for the entity</param>
		public static RahmenvertragPosVorgaengeItem Create(IEntityAdapter adapter, int ravPosId, int vorPosId, short mandant)
		{
			// Create builds the item in memory with its adapter; nothing is written until the item
			// is saved.
			return new RahmenvertragPosVorgaengeItem(ravPosId, vorPosId, mandant) { Adapter = adapter };
		}	
		#endregion

		#region Fetch static methods
		/// <summary>
		/// Fetch an entity instance 
		/// </summary>
		/// <param name="adapter">The adapter to be used for the fetch</param>
		/// <param name="ravPosId">Synchronized with database column RavPosId</param>
		/// <param name="vorPosId">Synchronized with database column VorPosId</param>
		/// <param name="mandant">Synchronized with database column Mandant</param>
		/// <returns>Newly fetched RahmenvertragPosVorgaengeItem</returns>
		public static RahmenvertragPosVorgaengeItem Fetch(IEntityAdapter adapter, int ravPosId, int vorPosId, short mandant)
		{
			return Fetch(adapter, ravPosId, vorPosId, mandant, false);
		}	
		/// <summary>
		/// Fetch an entity instance (with setting the UncommittedSnapshot property)
		/// </summary>
		/// <param name="adapter">The adapter to be used for the fetch</param>
		/// <param name="ravPosId">Synchronized with database column RavPosId</param>
		/// <param name="vorPosId">Synchronized with database column VorPosId</param>
		/// <param name="mandant">Synchronized with database column Mandant</param>
		/// <param name="uncommittedSnapshot">Param to set the UncommittedSnapshot of the Parametercollection</param>
		/// <returns>Newly fetched RahmenvertragPosVorgaengeItem</returns>
		public static RahmenvertragPosVorgaengeItem Fetch(IEntityAdapter adapter, int ravPosId, int vorPosId, short mandant, bool uncommittedSnapshot)
		{
			// The fetch matches all three key fields; leaving out VorPosId would match any link of
			// the position.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;	
			parameters.AddClauseParameter(RavPosIdFieldID, ravPosId);
			parameters.AddClauseParameter(VorPosIdFieldID, vorPosId);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}	
		/// <summary>
		/// Fetch the entity instance 
		/// </summary>
		/// <param name="adapter">The adapter to be used for the fetch</param>
		/// <param name="parameters">Parameter collection to be used for fetch</param>
		/// <returns>Fetched RahmenvertragPosVorgaengeItem</returns>
		public static RahmenvertragPosVorgaengeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<RahmenvertragPosVorgaengeItem>(parameters) ;
		}	
		#endregion

		#region Delete static methods
		/// <summary>
		/// Performs an delete from the database of one single RahmenvertragPosVorgaengeItem object
		/// </summary>
		/// <param name="adapter">The adapter to be used for the delete</param>
		/// <param name="ravPosId">Synchronized with database column RavPosId</param>
		/// <param name="vorPosId">Synchronized with database column VorPosId</param>
		/// <param name="mandant">Synchronized with database column Mandant</param>
		/// <returns>True if delete was successfull, otherwise false</returns>
		public static bool Delete(IEntityAdapter adapter, int ravPosId, int vorPosId, short mandant)
		{
			// TryDelete receives an item carrying only the key, and success is reported through
			// IsSucceeded.
			RahmenvertragPosVorgaengeItem item = new RahmenvertragPosVorgaengeItem(ravPosId, vorPosId, mandant);
			return adapter.TryDelete(item).IsSucceeded;
		}	
		#endregion


		#region Methods

		#endregion

		#region Privates
		/// <summary>
		/// Method called from the CopyFrom method for each child entityitem to update keys, FKs, parent references etc.
		/// </summary>
		/// <param name="childEntity">The childEntity.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}	
		#endregion

	}
	#endregion
}
