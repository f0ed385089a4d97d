using System;
using System.ComponentModel;
using System.Linq;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region WiedervorlagenVertreterItem

	/// <summary>
	/// Represents a <b>WiedervorlagenVertreter</b> record.
	/// </summary>
	[Serializable()]
	public class WiedervorlagenVertreterItem : EntityItem 
	{ 
		#region Field-Name Constants

		/// <summary>
		/// Constant for field 'Deputeed'. Field is of type 'VARCHAR'.
		/// This constant supports the framework and is not intended to be used directly from your code.
		/// </summary>
		public const string DeputeedFieldID = "Deputeed";

		/// <summary>
		/// Constant for field 'Mandant'. Field is of type 'SMALLINT'.
		/// This constant supports the framework and is not intended to be used directly from your code.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// Constant for field 'Application'. Field is of type 'VARCHAR'.
		/// This constant supports the framework and is not intended to be used directly from your code.
		/// </summary>
		public const string ApplicationFieldID = "Application";

		/// <summary>
		/// Constant for field 'Deputy'. Field is of type 'VARCHAR'.
		/// This constant supports the framework and is not intended to be used directly from your code.
		/// </summary>
		public const string DeputyFieldID = "Deputy";

		/// <summary>
		/// Constant for field 'DeputyType'. Field is of type 'SMALLINT'.
		/// This constant supports the framework and is not intended to be used directly from your code.
		/// </summary>
		public const string DeputyTypeFieldID = "DeputyType";

		/// <summary>
		/// Constant for field 'State'. Field is of type 'SMALLINT'.
		/// This constant supports the framework and is not intended to be used directly from your code.
		/// </summary>
		public const string StateValueFieldID = "State";

		/// <summary>
		/// Constant for field 'Timestamp'. Field is of type 'TIMESTAMP'.
		/// This constant supports the framework and is not intended to be used directly from your code.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion // Field-Name Constants

		#region Initialization
		/// <summary>
		/// Initializes a new instance of the <see cref="WiedervorlagenVertreterItem"/> class.
		/// </summary>
		public WiedervorlagenVertreterItem()
			: base() 
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="WiedervorlagenVertreterItem"/> class.
		/// </summary>
		public WiedervorlagenVertreterItem(string deputeed, short mandant, string application)
			: base() 
		{
			// The three values set here form the key that Fetch, Delete and the set's FindItem all
			// match on; an item built without them cannot be located or deleted by key.
			Deputeed = deputeed;
			Mandant = mandant;
			Application = application;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="WiedervorlagenVertreterItem"/> class.
		/// </summary>
		/// <param name="source">A <see cref="WiedervorlagenVertreterItem"/> instance which should be cloned.</param>
		public WiedervorlagenVertreterItem(WiedervorlagenVertreterItem source)
			: base() 
		{
			// Clone copies the source record's field values into this instance; the base
			// constructor runs first, so the cloned values are not overwritten afterwards.
			Clone(source);
		}
		#endregion // Initialization

		#region Properties

		/// <summary>
		/// Gets or sets the value of <b>Deputeed</b> in the underlying record.
		/// </summary>
		public string Deputeed
		{
			get
			{
				// Deputeed is part of the key, so it is read through GetString rather than a
				// nullable getter.
				return GetString(DeputeedFieldID);
			}
			set
			{
				// Writing through the indexer stores the value in the underlying record by field
				// name, so the field constants must keep matching the column names.
				this[DeputeedFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the value of <b>Mandant</b> in the underlying record.
		/// </summary>
		public short Mandant
		{
			get
			{
				// Mandant is a SMALLINT key column, which is why the property is a short and not
				// an int.
				return GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the value of <b>Application</b> in the underlying record.
		/// </summary>
		public string Application
		{
			get
			{
				return GetString(ApplicationFieldID);
			}
			set
			{
				this[ApplicationFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the value of <b>Deputy</b> in the underlying record.
		/// </summary>
		public string Deputy
		{
			get
			{
				return GetString(DeputyFieldID);
			}
			set
			{
				this[DeputyFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the value of <b>DeputyType</b> in the underlying record.
		/// </summary>
		public short DeputyType
		{
			get
			{
				// DeputyType is read as a plain short; there is no nullable variant of this
				// property, unlike the short? fields on the workflow items.
				return GetInt16(DeputyTypeFieldID);
			}
			set
			{
				this[DeputyTypeFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the value of <b>State</b> in the underlying record.
		/// </summary>
		public short StateValue
		{
			get
			{
				// The property is called StateValue while its column is "State", presumably so it
				// does not clash with the base class's own State member, which WorkflowRulesItem
				// compares against EntityDataState.
				return GetInt16(StateValueFieldID);
			}
			set
			{
				this[StateValueFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the value of <b>Timestamp</b> in the underlying record.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				// The row timestamp is hidden from data binding and the property grid; it is
				// carried along with the record rather than edited by users.
				return GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}



		#endregion // Properties


		#region Overridden Properties

		/// <summary>
		/// Gets the <see cref="Type"/> of the implementing class.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				// The base framework uses this type to decide which entity it is handling, so it
				// must name this class exactly.
				return typeof(WiedervorlagenVertreterItem);
			}
		}

		#endregion // Overridden Properties

		#region Methods

		#region CRUD/S

		/// <summary>
		/// Creates a new instance of the <see cref="WiedervorlagenVertreterItem"/> class.
		/// Passes the specified <see cref="IEntityAdapter"/> instance to the new new <see cref="WiedervorlagenVertreterItem"/>.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> instance the new <see cref="WiedervorlagenVertreterItem"/> item should work with.</param>
		/// <param name="deputeed">The value to initialize the <see cref="Deputeed"/> property with.</param>
		/// <param name="mandant">The value to initialize the <see cref="Mandant"/> property with.</param>
		/// <param name="application">The value to initialize the <see cref="Application"/> property with.</param>
		/// <returns>An instance of a <b>WiedervorlagenVertreterItem</b>.</returns>
		public static WiedervorlagenVertreterItem Create(IEntityAdapter adapter, string deputeed, short mandant, string application)
		{
			// Only the key fields are set; the item gets its adapter here, and every other field
			// stays at its default until the caller assigns it.
			return new WiedervorlagenVertreterItem(deputeed, mandant, application) { Adapter = adapter };
		}

		/// <summary>
		/// Finds an entity identified by the specified parameters and returns <b>null</b> if no matching entity could be found.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> that should be used to peform the fetch operation.</param>
		/// <param name="deputeed">The value to match.</param>
		/// <param name="mandant">The value to match.</param>
		/// <param name="application">The value to match.</param>
		/// <returns>An instance of the <see cref="WiedervorlagenVertreterItem"/> class.</returns>
		public static WiedervorlagenVertreterItem Fetch(IEntityAdapter adapter, string deputeed, short mandant, string application)
		{
			// Reads committed data by default; the uncommitted overload has to be asked for
			// explicitly.
			return Fetch(adapter, deputeed, mandant, application, false);
		}

		/// <summary>
		/// Finds an entity identified by the specified parameters and returns <b>null</b> if no matching entity could be found.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> that should be used to peform the fetch operation.</param>
		/// <param name="deputeed">The value to match.</param>
		/// <param name="mandant">The value to match.</param>
		/// <param name="application">The value to match.</param>
		/// <param name="uncommittedSnapshot">A value indicating whether a committed or an uncommitted snapshot should be queried.</param>
		/// <returns>An instance of the <see cref="WiedervorlagenVertreterItem"/> class.</returns>
		public static WiedervorlagenVertreterItem Fetch(IEntityAdapter adapter, string deputeed, short mandant, string application, bool uncommittedSnapshot)
		{
			QueryParameterList qpl = new QueryParameterList();

			qpl.UncommittedSnapshot = uncommittedSnapshot;

			// All three key parts are added as clause parameters, so a match needs Deputeed,
			// Mandant and Application to be equal at once.
			qpl.AddClauseParameter(DeputeedFieldID, deputeed);
			qpl.AddClauseParameter(MandantFieldID, mandant);
			qpl.AddClauseParameter(ApplicationFieldID, application);

			// The single-item Fetch returns null when no row matches the clause parameters.
			return Fetch(adapter, qpl);
		}

		/// <summary>
		/// Fetch a instance of <see cref="WiedervorlagenVertreterItem"/> from the specified <see cref="IEntityAdapter"/> instance using the specified <see cref="QueryParameterList"/>.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> instance that from which the instance of <see cref="WiedervorlagenVertreterItem"/> should be fetched.</param>
		/// <param name="parameters">A <see cref="QueryParameterList"/> instance; the query parameters for fetching the data from the data source.</param>
		/// <returns>An instance of the <see cref="WiedervorlagenVertreterItem"/> class.</returns>
		public static WiedervorlagenVertreterItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<WiedervorlagenVertreterItem>(parameters);
		}

		/// <summary>
		/// Deletes the <see cref="WiedervorlagenVertreterItem"/> identified by the specified primary key.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> that should be used to peform the fetch operation.</param>
		/// <param name="deputeed">The value to match.</param>
		/// <param name="mandant">The value to match.</param>
		/// <param name="application">The value to match.</param>
		/// <returns><b>true</b> if the data was deleted; otherwise; <b>false</b>.</returns>
		public static bool Delete(IEntityAdapter adapter, string deputeed, short mandant, string application)
		{
			// A key-only item is enough for deletion; none of the other fields are loaded or
			// compared.
			WiedervorlagenVertreterItem k = new WiedervorlagenVertreterItem(deputeed, mandant, application);
			// Failure is reported as false rather than thrown, so a missing row and a rejected
			// delete both come back as false.
			return adapter.TryDelete(k).IsSucceeded;
		}

		#endregion // CRUD/S

		#region Updating/Updated Constrained Data
		/// <summary>
		/// Updates the constrained fields of child entities, if any.
		/// </summary>
		/// <param name="childEntity">.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion // Updating/Updated Constrained Data

		#endregion // Methods
	}

	#endregion // WiedervorlagenVertreterItem
}
