using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a record in the Zahlungskonditionen entity
	/// </summary>
	[Serializable]
	public  class ZahlungskonditionenItem : EntityItem
	{
		#region Constructors

		/// <summary>
		/// Initializes a new instance of this type
		/// </summary>
		public ZahlungskonditionenItem() : base()
		{
}
		
		
		/// <summary>
		/// Initializes a new instance of this type
		/// </summary>
		/// <param name="zahlungskond">Value for the 'zahlungskond' field</param>
		public ZahlungskonditionenItem(String zahlungskond) : base()
		{
			// The single string key is the only field set; all other fields stay unset until
			// assigned.
			this.Zahlungskond = zahlungskond;
		}
		
		
		/// <summary>
		/// Initializes a new instance of this type based on an existing 
		/// instance of this type
		/// </summary>
		/// <param name="source">ZahlungskonditionenItem object to use as source.</param>
		public ZahlungskonditionenItem(ZahlungskonditionenItem source) : base()
		{
			// Unlike the items with a numeric key, the key is not reset after cloning, so the copy
			// has the same key as its source and saving it as new would collide.
			Clone(source);
		}
		
		#endregion
		#region Public Properties
		
		public const string ZahlungskondFieldID = "Zahlungskond";
		
		/// <summary>
		/// Gets or sets the value for the 'zahlungskond' field
		/// </summary>
		public String Zahlungskond
		{
			get
			{
				return GetString(ZahlungskondFieldID);
			}
			set
			{
				this[ZahlungskondFieldID] = value;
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
				// The nullable getter can return null for an empty column; the Value twin below
				// returns a non-null string instead.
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
				// Non-null twin of Bezeichnung for code that cannot handle null; hidden from
				// binding so the pair does not show twice.
				return GetString(BezeichnungFieldID);
			}
		}
		
		
		public const string InkassoartFieldID = "Inkassoart";
		
		/// <summary>
		/// Gets or sets the value for the 'inkassoart' field
		/// </summary>
		public String Inkassoart
		{
			get
			{
				// May be null; InkassoartValue gives the non-null form.
				return GetNullableString(InkassoartFieldID);
			}
			set
			{
				this[InkassoartFieldID] = value;
			}
		}
		
		
		/// <summary>
		/// Gets the value for the 'inkassoart' field
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public String InkassoartValue
		{
			get
			{
				return GetString(InkassoartFieldID);
			}
		}
		
		
		public const string NettobedingungFieldID = "Nettobedingung";
		
		/// <summary>
		/// Gets or sets the value for the 'nettobedingung' field
		/// </summary>
		public String Nettobedingung
		{
			get
			{
				// May be null; NettobedingungValue gives the non-null form.
				return GetNullableString(NettobedingungFieldID);
			}
			set
			{
				this[NettobedingungFieldID] = value;
			}
		}
		
		
		/// <summary>
		/// Gets the value for the 'nettobedingung' field
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public String NettobedingungValue
		{
			get
			{
				return GetString(NettobedingungFieldID);
			}
		}
		
		
		public const string Skontobedingung1FieldID = "Skontobedingung1";
		
		/// <summary>
		/// Gets or sets the value for the 'skontobedingung_1' field
		/// </summary>
		public String Skontobedingung1
		{
			get
			{
				// May be null; Skontobedingung1Value gives the non-null form.
				return GetNullableString(Skontobedingung1FieldID);
			}
			set
			{
				this[Skontobedingung1FieldID] = value;
			}
		}
		
		
		/// <summary>
		/// Gets the value for the 'skontobedingung_1' field
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public String Skontobedingung1Value
		{
			get
			{
				return GetString(Skontobedingung1FieldID);
			}
		}
		
		
		public const string Skontobedingung2FieldID = "Skontobedingung2";
		
		/// <summary>
		/// Gets or sets the value for the 'skontobedingung_2' field
		/// </summary>
		public String Skontobedingung2
		{
			get
			{
				// May be null; Skontobedingung2Value gives the non-null form.
				return GetNullableString(Skontobedingung2FieldID);
			}
			set
			{
				this[Skontobedingung2FieldID] = value;
			}
		}
		
		
		/// <summary>
		/// Gets the value for the 'skontobedingung_2' field
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public String Skontobedingung2Value
		{
			get
			{
				return GetString(Skontobedingung2FieldID);
			}
		}
		
		
		public const string Skontoprozent1FieldID = "Skontoprozent1";
		
		/// <summary>
		/// Gets or sets the value for the 'skontoprozent_1' field
		/// </summary>
		public Decimal? Skontoprozent1
		{
			get
			{
				// Null means no percentage is stored; use Skontoprozent1Value where a plain
				// decimal is needed.
				return GetNullableDecimal(Skontoprozent1FieldID);
			}
			set
			{
				this[Skontoprozent1FieldID] = value;
			}
		}
		
		
		/// <summary>
		/// Gets the value for the 'skontoprozent_1' field
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public Decimal Skontoprozent1Value
		{
			get
			{
				// Returns a plain decimal even when the column holds no value, so empty and an
				// explicit value cannot be told apart here.
				return GetDecimal(Skontoprozent1FieldID);
			}
		}
		
		
		public const string Skontoprozent2FieldID = "Skontoprozent2";
		
		/// <summary>
		/// Gets or sets the value for the 'skontoprozent_2' field
		/// </summary>
		public Decimal? Skontoprozent2
		{
			get
			{
				// Null means no percentage is stored; use Skontoprozent2Value where a plain
				// decimal is needed.
				return GetNullableDecimal(Skontoprozent2FieldID);
			}
			set
			{
				this[Skontoprozent2FieldID] = value;
			}
		}
		
		
		/// <summary>
		/// Gets the value for the 'skontoprozent_2' field
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public Decimal Skontoprozent2Value
		{
			get
			{
				// Same non-nullable reading as Skontoprozent1Value.
				return GetDecimal(Skontoprozent2FieldID);
			}
		}
		
		
		public const string TimestampFieldID = "Timestamp";
		
		/// <summary>
		/// Gets or sets the value for the 'timestamp' field
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public Byte[] Timestamp
		{
			// Row version kept for updates and deletes; hidden from binding.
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

		public override Type EntityType
		{
			get
			{
				return typeof(ZahlungskonditionenItem);
			}
		}

		#endregion
		#region Public Static Methods
		
		/// <summary>
		/// Creates a new instance of this type and creates a new row that is
		/// associated with the new record.
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <param name="zahlungskond">Value for the 'zahlungskond' field</param>
		/// <returns>The ZahlungskonditionenItem instance</returns>
		public static ZahlungskonditionenItem Create(IEntityAdapter adapter, String zahlungskond)
		{
			// Only the key is set and the adapter attached; nothing reaches the database until
			// saved.
			return new ZahlungskonditionenItem(zahlungskond) { Adapter = adapter };
		}
		
		
		/// <summary>
		/// Fetches a new instance of ZahlungskonditionenItem based on the
		/// values of the primary key
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <param name="zahlungskond">Value for the 'zahlungskond' field</param>
		/// <returns>New instance of ZahlungskonditionenItem if found; otherwise null</returns>
		public static ZahlungskonditionenItem Fetch(IEntityAdapter adapter, String zahlungskond)
		{
			// Defaults to a committed read.
			return Fetch(adapter, zahlungskond, false);
		}
		
		
		/// <summary>
		/// Fetches a new instance of ZahlungskonditionenItem based on the
		/// values of the primary key and allows to specify to to enable 
		/// uncommitted snapshot for the transaction
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <param name="zahlungskond">Value for the 'zahlungskond' field</param>
		/// <param name="uncommittedSnapshot">true to enable uncommitted snapshot for the transaction, otherwise false</param>
		/// <returns>New instance of ZahlungskonditionenItem if found; otherwise null</returns>
		public static ZahlungskonditionenItem Fetch(IEntityAdapter adapter, String zahlungskond, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// The key is the only clause; there is no company filter, so payment terms are shared
			// by all companies.
			parameters.AddClauseParameter(ZahlungskondFieldID, zahlungskond);
			
			return Fetch(adapter, parameters);
		}
		
		
		/// <summary>
		/// Fetches an instance of ZahlungskonditionenItem based on the
		/// values of the primary key and allows to specify to to enable 
		/// uncommitted snapshot for the transaction
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <param name="parameters">The QueryParameterList object that contains all the parameters to be used while fetching the rows for this set</param>
		/// <returns>New instance of ZahlungskonditionenItem if found; otherwise null</returns>
		public static ZahlungskonditionenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Returns null when no row matches.
			return adapter.Fetch<ZahlungskonditionenItem>(parameters);
		}

		/// <summary>
		/// Deletes a specific row in the database based on the values
		/// of the primary key
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <param name="zahlungskond">Value for the 'zahlungskond' field</param>
		/// <returns>true if record was deleted; otherwise false</returns>
		public static bool Delete(IEntityAdapter adapter, String zahlungskond)
		{
			// Only the key is needed to delete; no fetch happens first.
			ZahlungskonditionenItem item = new ZahlungskonditionenItem(zahlungskond);
			// Failure is reported as false, not thrown.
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
