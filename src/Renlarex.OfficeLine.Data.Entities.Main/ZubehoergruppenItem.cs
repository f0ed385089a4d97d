using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a record in the Zubehoergruppen entity
	/// </summary>
	[Serializable]
	public  class ZubehoergruppenItem : EntityItem
	{
		#region Constructors

		/// <summary>
		/// Initializes a new instance of this type
		/// </summary>
		public ZubehoergruppenItem() : base()
		{
}
		
		
		/// <summary>
		/// Initializes a new instance of this type
		/// </summary>
		/// <param name="zubehoergruppe">Value for the 'zubehoergruppe' field</param>
		/// <param name="mandant">Value for the 'mandant' field</param>
		public ZubehoergruppenItem(String zubehoergruppe, Int16 mandant) : base()
		{
			// The string key plus the company make up the primary key.
			this.Zubehoergruppe = zubehoergruppe;
			this.Mandant = mandant;
		}
		
		
		/// <summary>
		/// Initializes a new instance of this type based on an existing 
		/// instance of this type
		/// </summary>
		/// <param name="source">ZubehoergruppenItem object to use as source.</param>
		public ZubehoergruppenItem(ZubehoergruppenItem source) : base()
		{
			// Unlike the numeric-key items, no key is reset, so the copy keeps the source's key
			// and company.
			Clone(source);
		}
		
		#endregion
		#region Public Properties
		
		public const string ZubehoergruppeFieldID = "Zubehoergruppe";
		
		/// <summary>
		/// Gets or sets the value for the 'zubehoergruppe' field
		/// </summary>
		public String Zubehoergruppe
		{
			get
			{
				return GetString(ZubehoergruppeFieldID);
			}
			set
			{
				this[ZubehoergruppeFieldID] = value;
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
		
		
		public const string BezeichnungFieldID = "Bezeichnung";
		
		/// <summary>
		/// Gets or sets the value for the 'bezeichnung' field
		/// </summary>
		public String Bezeichnung
		{
			get
			{
				// May be null; BezeichnungValue gives the non-null form.
				return GetNullableString(BezeichnungFieldID);
			}
			set
			{
				this[BezeichnungFieldID] = value;
			}
		}
		
		
		/// <summary>
		/// Gets the value for the 'bezeichnung' field
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public String BezeichnungValue
		{
			get
			{
				// Non-null twin of Bezeichnung, hidden from binding.
				return GetString(BezeichnungFieldID);
			}
		}
		
		
		public const string TimestampFieldID = "Timestamp";
		
		/// <summary>
		/// Gets or sets the value for the 'timestamp' field
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public Byte[] Timestamp
		{
			get
			{
				// Row version for updates and deletes; hidden from binding.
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
		/// Must name this item type.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(ZubehoergruppenItem);
			}
		}

		#endregion
		#region Public Static Methods
		
		/// <summary>
		/// Creates a new instance of this type and creates a new row that is
		/// associated with the new record.
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <param name="zubehoergruppe">Value for the 'zubehoergruppe' field</param>
		/// <param name="mandant">Value for the 'mandant' field</param>
		/// <returns>The ZubehoergruppenItem instance</returns>
		public static ZubehoergruppenItem Create(IEntityAdapter adapter, String zubehoergruppe, Int16 mandant)
		{
			// Key and adapter only; nothing is stored until saved.
			return new ZubehoergruppenItem(zubehoergruppe, mandant) { Adapter = adapter };
		}
		
		
		/// <summary>
		/// Fetches a new instance of ZubehoergruppenItem based on the
		/// values of the primary key
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <param name="zubehoergruppe">Value for the 'zubehoergruppe' field</param>
		/// <param name="mandant">Value for the 'mandant' field</param>
		/// <returns>New instance of ZubehoergruppenItem if found; otherwise null</returns>
		public static ZubehoergruppenItem Fetch(IEntityAdapter adapter, String zubehoergruppe, Int16 mandant)
		{
			// Defaults to a committed read.
			return Fetch(adapter, zubehoergruppe, mandant, false);
		}
		
		
		/// <summary>
		/// Fetches a new instance of ZubehoergruppenItem based on the
		/// values of the primary key and allows to specify to to enable 
		/// uncommitted snapshot for the transaction
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <param name="zubehoergruppe">Value for the 'zubehoergruppe' field</param>
		/// <param name="mandant">Value for the 'mandant' field</param>
		/// <param name="uncommittedSnapshot">true to enable uncommitted snapshot for the transaction, otherwise false</param>
		/// <returns>New instance of ZubehoergruppenItem if found; otherwise null</returns>
		public static ZubehoergruppenItem Fetch(IEntityAdapter adapter, String zubehoergruppe, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// Both key parts are required; the group name alone is not unique across companies.
			parameters.AddClauseParameter(ZubehoergruppeFieldID, zubehoergruppe);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			
			return Fetch(adapter, parameters);
		}
		
		
		/// <summary>
		/// Fetches an instance of ZubehoergruppenItem based on the
		/// values of the primary key and allows to specify to to enable 
		/// uncommitted snapshot for the transaction
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <param name="parameters">The QueryParameterList object that contains all the parameters to be used while fetching the rows for this set</param>
		/// <returns>New instance of ZubehoergruppenItem if found; otherwise null</returns>
		public static ZubehoergruppenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Returns null when no row matches.
			return adapter.Fetch<ZubehoergruppenItem>(parameters);
		}

		/// <summary>
		/// Deletes a specific row in the database based on the values
		/// of the primary key
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <param name="zubehoergruppe">Value for the 'zubehoergruppe' field</param>
		/// <param name="mandant">Value for the 'mandant' field</param>
		/// <returns>true if record was deleted; otherwise false</returns>
		public static bool Delete(IEntityAdapter adapter, String zubehoergruppe, Int16 mandant)
		{
			// A bare key item suffices to delete.
			ZubehoergruppenItem item = new ZubehoergruppenItem(zubehoergruppe, mandant);
			// Failure yields false rather than an exception.
			return adapter.TryDelete(item).IsSucceeded;
		}

		#endregion

		
		#region Instance Helper Methods
		
		/// <summary>
		/// No dependent child data to update.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{


		}
		
		#endregion
	}
}
