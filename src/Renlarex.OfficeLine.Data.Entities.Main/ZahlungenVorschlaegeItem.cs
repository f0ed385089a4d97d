using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a record in the ZahlungenVorschlaege entity
	/// </summary>
	[Serializable]
	public  class ZahlungenVorschlaegeItem : EntityItem
	{
		#region Constructors

		/// <summary>
		/// Initializes a new instance of this type
		/// </summary>
		public ZahlungenVorschlaegeItem() : base()
		{
}
		
		
		/// <summary>
		/// Initializes a new instance of this type
		/// </summary>
		/// <param name="vorschlag">Value for the 'vorschlag' field</param>
		/// <param name="mandant">Value for the 'mandant' field</param>
		public ZahlungenVorschlaegeItem(Int32 vorschlag, Int16 mandant) : base()
		{
			// Both key fields are written through the indexer, so the item carries a full primary
			// key before any fetch or delete.
			this.Vorschlag = vorschlag;
			this.Mandant = mandant;
		}
		
		
		/// <summary>
		/// Initializes a new instance of this type based on an existing 
		/// instance of this type
		/// </summary>
		/// <param name="source">ZahlungenVorschlaegeItem object to use as source.</param>
		public ZahlungenVorschlaegeItem(ZahlungenVorschlaegeItem source) : base()
		{
			// Clone copies every field, including the key and the timestamp, before the key is
			// overwritten.
			Clone(source);
			// Only the proposal number is reset to 0; the company stays copied, so the new item
			// belongs to the same company as its source.
			Vorschlag = 0; // Make sure the primary key is reset to indicate new item
		}
		
		#endregion
		#region Public Properties
		
		/// <summary>
		/// The field IDs are the names the adapter and the set lookups use; renaming one breaks
		/// every query that refers to it.
		/// </summary>
		public const string VorschlagFieldID = "Vorschlag";
		
		/// <summary>
		/// Gets or sets the value for the 'vorschlag' field
		/// </summary>
		public Int32 Vorschlag
		{
			get
			{
				return GetInt32(VorschlagFieldID);
			}
			set
			{
				this[VorschlagFieldID] = value;
			}
		}
		
		
		public const string MandantFieldID = "Mandant";
		
		/// <summary>
		/// Gets or sets the value for the 'mandant' field
		/// </summary>
		public Int16 Mandant
		{
			get
			{
				return GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}
		
		
		public const string BenutzerFieldID = "Benutzer";
		
		/// <summary>
		/// Gets or sets the value for the 'benutzer' field
		/// </summary>
		public String Benutzer
		{
			get
			{
				return GetString(BenutzerFieldID);
			}
			set
			{
				this[BenutzerFieldID] = value;
			}
		}
		
		
		public const string BezeichnungFieldID = "Bezeichnung";
		
		/// <summary>
		/// Gets or sets the value for the 'bezeichnung' field
		/// </summary>
		public String Bezeichnung
		{
			get
			{
				return GetString(BezeichnungFieldID);
			}
			set
			{
				this[BezeichnungFieldID] = value;
			}
		}
		
		
		public const string ErstellungFieldID = "Erstellung";
		
		/// <summary>
		/// Gets or sets the value for the 'erstellung' field
		/// </summary>
		public DateTime Erstellung
		{
			get
			{
				return GetDateTime(ErstellungFieldID);
			}
			set
			{
				this[ErstellungFieldID] = value;
			}
		}
		
		
		public const string LastschriftFieldID = "Lastschrift";
		
		/// <summary>
		/// Gets or sets the value for the 'lastschrift' field
		/// </summary>
		public Boolean Lastschrift
		{
			get
			{
				// Any nonzero stored value reads as true; the setter stores -1 for true, so -1 and
				// 1 both read back as true.
				return Convert.ToBoolean(GetInt16(LastschriftFieldID));
			}
			set
			{
				if (value)
				{
					// True is stored as -1 rather than 1; other code reading the raw column should
					// expect -1.
					this[LastschriftFieldID] = (Int16)(-1);
				}
				else
				{
					this[LastschriftFieldID] = (Int16)0;
				}
			}
		}
		
		
		public const string ManuellFieldID = "Manuell";
		
		/// <summary>
		/// Gets or sets the value for the 'manuell' field
		/// </summary>
		public Boolean Manuell
		{
			get
			{
				return Convert.ToBoolean(GetInt16(ManuellFieldID));
			}
			set
			{
				if (value)
				{
					// Same -1/0 encoding as Lastschrift.
					this[ManuellFieldID] = (Int16)(-1);
				}
				else
				{
					this[ManuellFieldID] = (Int16)0;
				}
			}
		}
		
		
		public const string TimestampFieldID = "Timestamp";
		
		/// <summary>
		/// Gets or sets the value for the 'timestamp' field
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public Byte[] Timestamp
		{
			// Hidden from binding and the designer; it is kept so updates and deletes can carry
			// the row version read from the database.
			get
			{
				return GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}

		#endregion
		#region Overridden Properties

		/// <summary>
		/// Tells the base class which concrete item type this is; must name this class.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(ZahlungenVorschlaegeItem);
			}
		}

		#endregion
		#region Public Static Methods
		
		/// <summary>
		/// Creates a new instance of this type and creates a new row that is
		/// associated with the new record.
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <param name="vorschlag">Value for the 'vorschlag' field</param>
		/// <param name="mandant">Value for the 'mandant' field</param>
		/// <returns>The ZahlungenVorschlaegeItem instance</returns>
		public static ZahlungenVorschlaegeItem Create(IEntityAdapter adapter, Int32 vorschlag, Int16 mandant)
		{
			// Only the key is set and the adapter attached; nothing is written to the database
			// until the item is saved through that adapter.
			return new ZahlungenVorschlaegeItem(vorschlag, mandant) { Adapter = adapter };
		}
		
		
		/// <summary>
		/// Fetches a new instance of ZahlungenVorschlaegeItem based on the
		/// values of the primary key
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <param name="vorschlag">Value for the 'vorschlag' field</param>
		/// <param name="mandant">Value for the 'mandant' field</param>
		/// <returns>New instance of ZahlungenVorschlaegeItem if found; otherwise null</returns>
		public static ZahlungenVorschlaegeItem Fetch(IEntityAdapter adapter, Int32 vorschlag, Int16 mandant)
		{
			// Defaults to a committed read.
			return Fetch(adapter, vorschlag, mandant, false);
		}
		
		
		/// <summary>
		/// Fetches a new instance of ZahlungenVorschlaegeItem based on the
		/// values of the primary key and allows to specify to to enable 
		/// uncommitted snapshot for the transaction
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <param name="vorschlag">Value for the 'vorschlag' field</param>
		/// <param name="mandant">Value for the 'mandant' field</param>
		/// <param name="uncommittedSnapshot">true to enable uncommitted snapshot for the transaction, otherwise false</param>
		/// <returns>New instance of ZahlungenVorschlaegeItem if found; otherwise null</returns>
		public static ZahlungenVorschlaegeItem Fetch(IEntityAdapter adapter, Int32 vorschlag, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// Both key parts are added as clause parameters, so at most one row should match.
			parameters.AddClauseParameter(VorschlagFieldID, vorschlag);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			
			return Fetch(adapter, parameters);
		}
		
		
		/// <summary>
		/// Fetches an instance of ZahlungenVorschlaegeItem based on the
		/// values of the primary key and allows to specify to to enable 
		/// uncommitted snapshot for the transaction
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <param name="parameters">The QueryParameterList object that contains all the parameters to be used while fetching the rows for this set</param>
		/// <returns>New instance of ZahlungenVorschlaegeItem if found; otherwise null</returns>
		public static ZahlungenVorschlaegeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Returns null when no row matches, as documented above, so callers must check the
			// result.
			return adapter.Fetch<ZahlungenVorschlaegeItem>(parameters);
		}

		/// <summary>
		/// Deletes a specific row in the database based on the values
		/// of the primary key
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <param name="vorschlag">Value for the 'vorschlag' field</param>
		/// <param name="mandant">Value for the 'mandant' field</param>
		/// <returns>true if record was deleted; otherwise false</returns>
		public static bool Delete(IEntityAdapter adapter, Int32 vorschlag, Int16 mandant)
		{
			// A bare item holding only the key is enough for the delete; no fetch happens first.
			ZahlungenVorschlaegeItem item = new ZahlungenVorschlaegeItem(vorschlag, mandant);
			// Failure is reported as false, not thrown, including when no row matched.
			return adapter.TryDelete(item).IsSucceeded;
		}

		#endregion

		
		#region Instance Helper Methods
		
		/// <summary>
		/// No child entities are kept in step with this item, so the override does nothing.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{


		}
		
		#endregion
	}
}
