using System;
using System.ComponentModel;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This component contains methods and properties for extending and improving adapter updates
	/// for the fully typed entity item PpsFfMaRmSerienNr
	/// </summary>
	[Serializable]
	public class PpsFfMaRmSerienNrItem : EntityItem
	{
		/// <summary>
		/// Defines the name of the RueckmeldungId column as referenced in the database.
		/// Contains the value &quot;RueckmeldungId&quot;.
		/// </summary>
		public const String RueckmeldungIdFieldID = "RueckmeldungId" ;

		/// <summary>
		/// Defines the name of the Seriennummer column as referenced in the database.
		/// Contains the value &quot;Seriennummer&quot;.
		/// </summary>
		public const String SeriennummerFieldID = "Seriennummer" ;

		/// <summary>
		/// Defines the name of the Mandant column as referenced in the database.
		/// Contains the value &quot;Mandant&quot;.
		/// </summary>
		public const String MandantFieldID = "Mandant" ;

		/// <summary>
		/// Defines the name of the Timestamp column as referenced in the database.
		/// Contains the value &quot;Timestamp&quot;.
		/// </summary>
		public const String TimestampFieldID = "Timestamp" ;
      
		/// <summary>
		/// Creates a new instance of the <see cref="PpsFfMaRmSerienNrItem"/> from scratch
		/// </summary>
		public PpsFfMaRmSerienNrItem()
		{
		}

		/// <summary>
		/// Creates a new instance of the <see cref="PpsFfMaRmSerienNrItem"/>
		/// </summary>
		/// <param name="rueckmeldungId">The RueckmeldungId.</param>
		/// <param name="seriennummer">The Seriennummer.</param>
		/// <param name="mandant">The Mandant.</param>
		public PpsFfMaRmSerienNrItem(Int32 rueckmeldungId, String seriennummer, Int16 mandant)
		{
			// The key has three parts: RueckmeldungId, Seriennummer and Mandant; all are set so
			// the row can be found and deleted.
			this.RueckmeldungId = rueckmeldungId ;
			this.Seriennummer = seriennummer ;
			this.Mandant = mandant ;
		}

		/// <summary>
		/// Creates a new instance of the <see cref="PpsFfMaRmSerienNrItem"/> with all property values copied from the source item
		/// </summary>
		/// <param name="source">The instance to be cloned</param>
		public PpsFfMaRmSerienNrItem(PpsFfMaRmSerienNrItem source)
		{
			// Copies every field value from the source, including all three key columns and
			// Timestamp.
			Clone(source);
		}

		/// <summary>
		/// RueckmeldungId
		/// </summary>
		public Int32 RueckmeldungId
		{
			get
			{
				return GetInt32(RueckmeldungIdFieldID) ;
			}
			set
			{
				this[RueckmeldungIdFieldID] = value;
			}
		}

		/// <summary>
		/// Seriennummer
		/// </summary>
		public String Seriennummer
		{
			get
			{
				// Seriennummer is part of the key and is read as a non-nullable string.
				return GetString(SeriennummerFieldID) ;
			}
			set
			{
				this[SeriennummerFieldID] = value;
			}
		}

		/// <summary>
		/// Mandant
		/// </summary>
		public Int16 Mandant
		{
			get
			{
				return GetInt16(MandantFieldID) ;
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}

		/// <summary>
		/// Timestamp
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Byte[] Timestamp
		{
			get
			{
				// Timestamp holds the row version as raw bytes and is hidden from data binding.
				return GetBytes(TimestampFieldID) ;
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the type of the entity item.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				// The item reports its own concrete type so the framework can map it to its table.
				return typeof(PpsFfMaRmSerienNrItem) ;
			}
		}

		/// <summary>
		/// Creates a new instance of <see cref="PpsFfMaRmSerienNrItem"/> by executing <see cref="IEntityAdapter.Fetch(QueryParameterList)"/> on an <see cref="PpsFfMaRmSerienNrSet"/>,
		/// whereas this base method only creates a new instance so it can be used on derived methods.
		/// Use PpsFfMaRmSerienNrItem.Fetch instead.
		/// </summary>
		/// <param name="adapter">The adapter the entity is created for.</param>
		/// <param name="rueckmeldungId">The RueckmeldungId.</param>
		/// <param name="seriennummer">The Seriennummer.</param>
		/// <param name="mandant">The Mandant.</param>
		/// <returns>returns a new PpsFfMaRmSerienNrItem object.</returns>
		public static PpsFfMaRmSerienNrItem Create(IEntityAdapter adapter, Int32 rueckmeldungId, String seriennummer, Int16 mandant)
		{
			// Only builds the object in memory with its key and adapter; nothing is read from or
			// written to the database.
			return new PpsFfMaRmSerienNrItem(rueckmeldungId, seriennummer, mandant) { Adapter = adapter };
		}

		/// <summary>
		/// Forwards the call to IEntityAdapter.Fetch(QueryParameterList) on a PpsFfMaRmSerienNrSet in order to fill a new instance of PpsFfMaRmSerienNrItem 
		/// </summary>
		/// <param name="adapter">The adapter the entity is created for.</param>
		/// <param name="rueckmeldungId">The RueckmeldungId.</param>
		/// <param name="seriennummer">The Seriennummer.</param>
		/// <param name="mandant">The Mandant.</param>
		/// <returns>returns a new PpsFfMaRmSerienNrItem object</returns>
		public static PpsFfMaRmSerienNrItem Fetch(IEntityAdapter adapter, Int32 rueckmeldungId, String seriennummer, Int16 mandant){ return Fetch(adapter, rueckmeldungId, seriennummer, mandant, false) ;}

		/// <summary>
		/// Forwards the call to IEntityAdapter.Fetch(QueryParameterList) on a PpsFfMaRmSerienNrSet in order to fill a new instance of PpsFfMaRmSerienNrItem 
		/// </summary>
		/// <param name="adapter">The adapter the entity is created for.</param>
		/// <param name="rueckmeldungId">The RueckmeldungId.</param>
		/// <param name="seriennummer">The Seriennummer.</param>
		/// <param name="mandant">The Mandant.</param>
		/// <param name="uncommittedSnapshot">set to true in order to read potentially non-committed rows</param>
		/// <returns>returns a new PpsFfMaRmSerienNrItem object</returns>
		public static PpsFfMaRmSerienNrItem Fetch(IEntityAdapter adapter, Int32 rueckmeldungId, String seriennummer, Int16 mandant, Boolean uncommittedSnapshot)
		{
			// A fresh parameter list per call keeps the snapshot flag and clause values from
			// leaking between fetches.
			QueryParameterList parameters = new QueryParameterList() ; 
			parameters.UncommittedSnapshot = uncommittedSnapshot ;
        
			parameters.AddClauseParameter(RueckmeldungIdFieldID, rueckmeldungId);  
			// Seriennummer is matched as given, so the caller must pass the stored form of the
			// serial number.
			parameters.AddClauseParameter(SeriennummerFieldID, seriennummer);  
			parameters.AddClauseParameter(MandantFieldID, mandant);  
        
			// All three key columns are in the WHERE clause, so at most one row can match.
			return Fetch(adapter, parameters) ;
		}

		/// <summary>
		/// Forwards the call to IEntityAdapter.Fetch(QueryParameterList) on a PpsFfMaRmSerienNrSet in order to fill a new instance of PpsFfMaRmSerienNrItem
		/// </summary>
		/// <param name="adapter">The adapter the entity is created for.</param>
		/// <param name="parameters">Additional parameters that will be passed to the WHERE clause.</param>
		/// <returns>returns a new PpsFfMaRmSerienNrItem object</returns>
		public static PpsFfMaRmSerienNrItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
		{
			// The adapter performs the query; what it returns when no row matches is decided
			// there.
			return adapter.Fetch<PpsFfMaRmSerienNrItem>(parameters) ;
		}

		/// <summary>
		/// Forwards the call to <see cref="IEntityAdapter.TryDelete(IEntityItem)"/> to delete the entity.
		/// The item will only be deleted from the database if its informational state is <see cref="EntityDataState.Exists"/> or <see cref="EntityDataState.Stale"/>, otherwise the call to <see cref="IEntityAdapter.TryDelete(IEntityItem)"/> will fail silently.
		/// </summary>
		/// <param name="adapter">The adapter the entity will be deleted through.</param>
		/// <param name="rueckmeldungId">The RueckmeldungId.</param>
		/// <param name="seriennummer">The Seriennummer.</param>
		/// <param name="mandant">The Mandant.</param>
		/// <returns>returns true if the deletion was successful; false otherwise</returns>
		public static Boolean Delete(IEntityAdapter adapter, Int32 rueckmeldungId, String seriennummer, Int16 mandant)
		{
			// A throwaway item carrying only the three key values is enough for the adapter to
			// identify the row.
			PpsFfMaRmSerienNrItem entity = new PpsFfMaRmSerienNrItem(rueckmeldungId, seriennummer, mandant);
			// Failure is reported as false rather than thrown, so callers must check the result.
			return adapter.TryDelete(entity).IsSucceeded ;
		}
		
		/// <summary>
		/// Updates constraining data in a child entity.
		/// </summary>
		/// <param name="childEntity">The child entity which will be updated with constraining data.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{	
		}

	}
}
