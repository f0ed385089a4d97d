using System;
using System.Linq;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a collection of ZusammenfassendeMeldungItem objects
	/// </summary>
	[Serializable]
	public class ZusammenfassendeMeldungSet : EntitySet<ZusammenfassendeMeldungItem>
	{
		#region Constructor

		/// <summary>
		/// Initializes a new instance of ZusammenfassendeMeldungSet
		/// </summary>
		public ZusammenfassendeMeldungSet() : base()
		{
    	}

		#endregion


		#region Overridden Properties

		/// <summary>
		/// Must name the item type this set holds.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(ZusammenfassendeMeldungItem);
			}
		}

		#endregion


		#region Public Static Methods

		/// <summary>
		/// Fetches all ZusammenfassendeMeldungItem objects from the database. The objects 
		/// are retrieved within a database transaction.
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <returns>Fully populated instance of this type</returns>
		public static ZusammenfassendeMeldungSet Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			// Defaults to a committed read.
			return Fetch(adapter, mandant, false);
		}
		
		
		/// <summary>
		/// Fetches all ZusammenfassendeMeldungItem objects from the database and allows to specify
		/// to to enable uncommitted snapshot for the transaction. The objects are 
		/// retrieved within a database transaction.
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <param name="uncommittedSnapshot">true to enable uncommitted snapshot for the transaction, otherwise false</param>
		/// <returns>Fully populated instance of this type</returns>
		public static ZusammenfassendeMeldungSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Loads every report row of the company across all years and periods; narrower loads
			// need a custom parameter list.
			parameters.AddClauseParameter(ZusammenfassendeMeldungItem.MandantFieldID, mandant);
			
			return Fetch(adapter, parameters);
		}
		
		
		/// <summary>
		/// Fetches a ZusammenfassendeMeldungSet object from the database based on the predicate 
		/// provided.
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <param name="parameters">The QueryParameterList object that contains all the parameters to be used while fetching the rows for this set</param>
		/// <returns>Fully populated instance of this type</returns>	 
		public static ZusammenfassendeMeldungSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Common path for all set fetches; callers may add clauses such as year.
			return adapter.Fetch<ZusammenfassendeMeldungSet>(parameters);
		}
		
		#endregion


		#region Set Lookup Methods

		/// <summary>
		/// Finds a ZusammenfassendeMeldungItem object in this set based on
		/// based on matching primary key values
		/// </summary>		
		/// <param name="mandant">Value for the 'mandant' field</param>
		/// <param name="jahr">Value for the 'jahr' field</param>
		/// <param name="meldezeitraum">Value for the 'meldezeitraum' field</param>
		/// <param name="berichtigung">Value for the 'berichtigung' field</param>
		/// <param name="eUUStID">Value for the 'eUUStID' field</param>
		/// <param name="eUDreiecksgeschaeft">Value for the 'eUDreiecksgeschaeft' field</param>
		/// <param name="periode">Value for the 'periode' field</param>
		/// <param name="wKz">Value for the 'wKz' field</param>
		/// <param name="zM">Value for the 'zM' field</param>
		/// <returns>The ZusammenfassendeMeldungItem object if found; otherwise null</returns>
		public ZusammenfassendeMeldungItem FindItem(Int16 mandant, Int16 jahr, Int16 meldezeitraum, Int16 berichtigung, String eUUStID, String eUDreiecksgeschaeft, Int32 periode, String wKz, Int16 zM)
		{
			// All nine key fields must match among rows already loaded; a partial key is not
			// supported here.
			PredicatePropertyCollection predicate = new PredicatePropertyCollection();
			predicate.AddEquals(ZusammenfassendeMeldungItem.MandantFieldID, mandant);
			predicate.AddEquals(ZusammenfassendeMeldungItem.JahrFieldID, jahr);
			predicate.AddEquals(ZusammenfassendeMeldungItem.MeldezeitraumFieldID, meldezeitraum);
			predicate.AddEquals(ZusammenfassendeMeldungItem.BerichtigungFieldID, berichtigung);
			predicate.AddEquals(ZusammenfassendeMeldungItem.EUUStIDFieldID, eUUStID);
			predicate.AddEquals(ZusammenfassendeMeldungItem.EUDreiecksgeschaeftFieldID, eUDreiecksgeschaeft);
			predicate.AddEquals(ZusammenfassendeMeldungItem.PeriodeFieldID, periode);
			predicate.AddEquals(ZusammenfassendeMeldungItem.WKzFieldID, wKz);
			predicate.AddEquals(ZusammenfassendeMeldungItem.ZMFieldID, zM);
			// No database access; returns the first match or null.
			return base.FindFirst(predicate);
		}

		#endregion
	}
}
