using System;
using System.ComponentModel;
using System.Diagnostics;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>Value object of an entity (ID, Mandant, Feld).</summary>
	[Serializable()]
	public class LogbuchDetailsItem : EntityItem
	{
		#region Constants
		/// <summary>Holds the static identifier for the specified field.</summary>
		public const string IDFieldID = "ID";

		/// <summary>Holds the static identifier for the specified field.</summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>Holds the static identifier for the specified field.</summary>
		public const string FeldFieldID = "Feld";

		/// <summary>Holds the static identifier for the specified field.</summary>
		public const string WertAltFieldID = "WertAlt";

		/// <summary>Holds the static identifier for the specified field.</summary>
		public const string WertNeuFieldID = "WertNeu";

		/// <summary>Holds the static identifier for the specified field.</summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Constructors
		/// <summary>Initializes a new instance of the LogbuchDetailsItem class beeing added to a set.</summary>
		public LogbuchDetailsItem()
		{
		}
		
		/// <summary>Initializes a new instance of the LogbuchDetailsItem class with primary key values.</summary>
		/// <param name="iD">Contains the primary key.</param>
		/// <param name="mandant">Contains the primary key.</param>
		/// <param name="feld">Contains the primary key.</param>
		public LogbuchDetailsItem(int iD, short mandant, string feld)
		{
			// The three key parts (ID, Mandant, Feld) give one row per changed field of a log
			// entry.
			this.ID = iD;
			this.Mandant = mandant;
			this.Feld = feld;
		}
		
		/// <summary>Initializes a new instance of the LogbuchDetailsItem class with an existing item instance.</summary>
		/// <param name="source">Contains the data to be copied.</param>
		public LogbuchDetailsItem(LogbuchDetailsItem source)
		{
			// The copy constructor copies every field from source through the base class.
			base.Clone(source);
		}
		#endregion

		#region EntityItem properties
		/// <summary>Gets or sets a value for the ID field.</summary>
		public int ID
		{
            [DebuggerStepThrough]
            get { return base.GetInt32(IDFieldID); }
            [DebuggerStepThrough]
            set { base[IDFieldID] = value; }
		}

		/// <summary>Gets or sets a value for the Mandant field.</summary>
		public short Mandant
		{
            [DebuggerStepThrough]
            get { return base.GetInt16(MandantFieldID); }
            [DebuggerStepThrough]
            set { base[MandantFieldID] = value; }
		}

		/// <summary>Gets or sets a value for the Feld field.</summary>
		public string Feld
		{
            [DebuggerStepThrough]
            get { return base.GetString(FeldFieldID); }
            [DebuggerStepThrough]
            set { base[FeldFieldID] = value; } 
		}

		/// <summary>Gets or sets a value for the WertAlt field.</summary>
		public string WertAlt
		{
            // WertAlt can be null, so a change from or to an empty state can be recorded.
            [DebuggerStepThrough]
            get { return base.GetNullableString(WertAltFieldID); }
            [DebuggerStepThrough]
            set { base[WertAltFieldID] = value; } 
		}

		/// <summary>Gets a value for the WertAlt field.</summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public string WertAltValue
		{
            // This reads the same field with GetString instead of GetNullableString; it is
            // read-only.
            [DebuggerStepThrough]
            get { return base.GetString(WertAltFieldID); }
		}

		/// <summary>Gets or sets a value for the WertNeu field.</summary>
		public string WertNeu
		{
            // WertNeu can be null, in the same way as WertAlt.
            [DebuggerStepThrough]
            get { return base.GetNullableString(WertNeuFieldID); }
            [DebuggerStepThrough]
            set { base[WertNeuFieldID] = value; } 
		}

		/// <summary>Gets a value for the WertNeu field.</summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public string WertNeuValue
		{
            // This reads the same field with GetString instead of GetNullableString; it is
            // read-only.
            [DebuggerStepThrough]
            get { return base.GetString(WertNeuFieldID); }
		}

		/// <summary>Gets or sets a value for the Timestamp field.</summary>
		/// <value>Is a BLOB indicates changes to the entity item.</value>
        [HiddenForDataBinding]
        [Browsable(false)]
        public byte[] Timestamp
		{
            // Timestamp is hidden from binding and the designer so that user interfaces do not
            // show or edit the change marker.
            [DebuggerStepThrough]
            get { return base.GetBytes(TimestampFieldID); }
            [DebuggerStepThrough]
            set { base[TimestampFieldID] = value; }
		}
		#endregion

		#region EntityItem members
		/// <summary>The type for this item as referenced in the data dictionary directory.</summary>
		/// <returns>Returns the type instance.</returns>
		public override Type EntityType
		{
            [DebuggerStepThrough]
			get { return typeof(LogbuchDetailsItem); }
		}

		/// <summary>Factory method creating a new instance corresponding to the EntityType member.</summary>
		public static LogbuchDetailsItem Create(IEntityAdapter adapter, int iD, short mandant, string feld)
		{
			// The adapter is attached after the key is set; the item is not stored by this call.
			return new LogbuchDetailsItem(iD, mandant, feld) { Adapter = adapter };
		}

		/// <summary>A factory method wrapping the Fetch method.</summary>
		/// <param name="adapter">Is the data access adapter this item was fetched from.</param>
		/// <param name="iD">Contains the primary key.</param>
		/// <param name="mandant">Contains the primary key.</param>
		/// <param name="feld">Contains the primary key.</param>
		/// <returns>Returns a new instance of this item type.</returns>
		public static LogbuchDetailsItem Fetch(IEntityAdapter adapter, int iD, short mandant, string feld)
		{
			// This overload never uses the uncommitted snapshot.
			return Fetch(adapter, iD, mandant, feld, false);
		}
		
		/// <summary>A factory method wrapping the Fetch method.</summary>
		/// <param name="adapter">Is the data access adapter this item was fetched from.</param>
		/// <param name="iD">Contains the primary key.</param>
		/// <param name="mandant">Contains the primary key.</param>
		/// <param name="feld">Contains the primary key.</param>
		/// <param name="uncommittedSnapshot">Indicates whether a transaction visible snapshot shall be considered.</param>
		/// <returns>Returns a new instance of this item type.</returns>
		public static LogbuchDetailsItem Fetch(IEntityAdapter adapter, int iD, short mandant, string feld, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();

			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// ID, Mandant and Feld are all required to address one field change.
			parameters.AddClauseParameter(IDFieldID, iD);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(FeldFieldID, feld); 

			// The call is routed through the QueryParameterList overload, the single point where
			// the adapter is called.
			return LogbuchDetailsItem.Fetch(adapter, parameters);
		}
		
		/// <summary>Is a profiled interface to the data access provider.</summary>
		/// <param name="adapter">Data Adapter.</param>
		/// <param name="parameters">Contains the predicate fields.</param>
		/// <returns>Returns a new instance.</returns>
		public static LogbuchDetailsItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<LogbuchDetailsItem>(parameters);
		}

		/// <summary>An easy delete using a compatible Adapter instance.</summary>
		/// <param name="adapter">Adapter instance.</param>
		/// <param name="iD">Contains the primary key.</param>
		/// <param name="mandant">Contains the primary key.</param>
		/// <param name="feld">Contains the primary key.</param>
		/// <returns>Returns true on success otherwise the transaction produced an error.</returns>
		public static bool Delete(IEntityAdapter adapter, int iD, short mandant, string feld)
		{
			// The delete target carries only the key fields.
			LogbuchDetailsItem q = new LogbuchDetailsItem(iD, mandant, feld);
			// A failed delete comes back as a status rather than an exception, and the caller only
			// sees false.
			var result = adapter.TryDelete(q);

			return result.IsSucceeded;
		}

		/// <summary>Optional override for entity update.</summary>
		/// <param name="childEntity">Is the child entity.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
        }
		#endregion
	}
}
