using System;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <remarks>
	/// <p>Represents a record set of <see cref="BankverbindungenLItem">BankverbindungenLItem</see> entities.</p>
	/// </remarks>
	[Serializable]
	public class BankverbindungenLSet : EntitySet<BankverbindungenLItem>
	{
		#region Construction

		/// <summary>
		/// Initializes a new instance of the <strong>BankverbindungenLSet</strong> class.
		/// </summary>
		public BankverbindungenLSet() : base()
		{
		}
		#endregion // Construction

		#region Public Properties

		/// <summary>
		/// Returns a type that represents entity type of this class.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(BankverbindungenLItem); }
		}

		#endregion // Public Properties

		#region Public Methods

		/// <summary>
		/// Fetch all <b>BankverbindungenLItem</b> column values from the database.
		/// </summary>
		/// <param name="adapter">Instance of <see cref="IEntityAdapter">IEntityAdapter</see>.</param>
		/// <param name="mandant">Value assigned to the Mandant field.</param>
		/// <returns>Returns an instance of the <b>BankverbindungenLSet</b> class.</returns>
		public static BankverbindungenLSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// The default read passes uncommittedSnapshot as false.
			return (Fetch(adapter, mandant, false));
		}

		/// <summary>
		/// Fetch all <b>BankverbindungenLItem</b> column values from the database.
		/// </summary>
		/// <param name="adapter">Instance of <see cref="IEntityAdapter">IEntityAdapter</see>.</param>
		/// <param name="mandant">Value assigned to the Mandant field.</param>
		/// <param name="uncommittedSnapshot">if set to <c>true</c> [uncommitted snapshot].</param>
		/// <returns>Returns an instance of the <b>BankverbindungenLSet</b> class.</returns>
		public static BankverbindungenLSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Only Mandant is filtered, so every bank row of that Mandant is loaded.
			parameters.AddClauseParameter(BankverbindungenLItem.MandantFieldID, mandant);
			return (Fetch(adapter, parameters));
		}

		/// <summary>
		/// Fetch all <b>BankverbindungenLItem</b> column values from the database.
		/// </summary>
		/// <param name="adapter">Instance of <see cref="IEntityAdapter">IEntityAdapter</see>.</param>
		/// <param name="parameters">Instance of the <see cref="QueryParameterList">QueryParameterList</see> class.</param>
		/// <returns>Returns an instance of the <b>BankverbindungenLSet</b> class.</returns>
		public static BankverbindungenLSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return (adapter.Fetch<BankverbindungenLSet>(parameters));
		}

		/// <summary>
		/// Looks for the <see cref="BankverbindungenLItem"/> having the specified primary key field values.
		/// </summary>
		/// <param name="iD">Value assigned to the ID field.</param>
		/// <param name="mandant">Primary key value.</param>
		/// <returns>Returns an instance of the <see cref="BankverbindungenLItem"/> class.</returns>
		public BankverbindungenLItem FindItem(int iD, short mandant)
		{
			// FindItem searches the rows already loaded into this set and makes no database call.
			PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection();
			predicateProperties.AddEquals(BankverbindungenLItem.IDFieldID, iD);
			predicateProperties.AddEquals(BankverbindungenLItem.MandantFieldID, mandant);
			// Returns the first match, or null through the "as" cast when no row matches.
			return (FindFirst(predicateProperties));
		}

		/// <summary>
		/// Fetch records from database for the specified Adresse and Mandant fields values.
		/// </summary>
		/// <param name="adapter">Instance of <see cref="IEntityAdapter">IEntityAdapter</see>.</param>
		/// <param name="adresse">Value assigned to the Adresse field.</param>
		/// <param name="mandant">Value assigned to the Mandant field.</param>
		/// <param name="uncommittedSnapshot">if set to <c>true</c> [uncommitted snapshot].</param>
		/// <returns>Returns an instance of the <b>BankverbindungenLSet</b> class.</returns>
		public static BankverbindungenLSet Fetch(IEntityAdapter adapter, int adresse, short mandant, bool uncommittedSnapshot)
		{
			// This overload filters by Adresse within one Mandant; it has no default-snapshot
			// variant, so callers must pass the flag themselves.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(BankverbindungenLItem.AdresseFieldID, adresse);
			parameters.AddClauseParameter(BankverbindungenLItem.MandantFieldID, mandant);
			return (Fetch(adapter, parameters));
		}
		#endregion // Public Methods
	} // BankverbindungenLSet entity item set definition
} // Renlarex.OfficeLine.Data.Entities.Main namespace
