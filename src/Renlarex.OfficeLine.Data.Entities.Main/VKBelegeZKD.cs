using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This class stores one of the items that may be contained by the <see cref="VKBelegeZKDSet"/> class.
	/// </summary>
	/// <revisionHistory>
	/// <revision date="09.11.2017"> 
	/// Generator version;
	/// </revision>
	/// </revisionHistory>
	[global::System.Serializable()]
	public class VKBelegeZKDItem: EntityItem
	{
		#region Field IDs
		/// <summary>
		/// Each field ID is the column key passed to the base class indexer and getters, and also
		/// the clause name in Fetch and the filter name in FindItem; renaming one breaks every
		/// lookup of that column.
		/// </summary>
		public const string BelIDFieldID = "BelID";
		public const string MandantFieldID = "Mandant";
		public const string ZahlungskondFieldID = "Zahlungskond";
		public const string InkassoartFieldID = "Inkassoart";
		public const string NettobedingungFieldID = "Nettobedingung";
		public const string Skontobedingung1FieldID = "Skontobedingung1";
		public const string Skontobedingung2FieldID = "Skontobedingung2";
		public const string Skontoprozent1FieldID = "Skontoprozent1";
		public const string Skontoprozent2FieldID = "Skontoprozent2";
		public const string IstStandardFieldID = "IstStandard";
		public const string BetragFieldID = "Betrag";
		public const string FaelligkeitFieldID = "Faelligkeit";
		public const string IDFieldID = "ID";
		public const string KKGesellschaftFieldID = "KKGesellschaft";
		public const string KKNummerFieldID = "KKNummer";
		public const string KKGueltigkeitFieldID = "KKGueltigkeit";
		public const string KKGenehmigungFieldID = "KKGenehmigung";
		public const string KKInhaberFieldID = "KKInhaber";
		public const string AZVFieldID = "AZV";
		public const string BetragNichtSkontierfaehigFieldID = "BetragNichtSkontierfaehig";
		public const string TimestampFieldID = "Timestamp";
		#endregion // Field IDs


		#region Constructors
		/// <summary>
		/// Initializes a new instance of the <see cref="VKBelegeZKDItem"/> class.
		/// </summary>
		/// <remarks>This constructor should not be used. Use the factory methods for item creation.</remarks>
		public VKBelegeZKDItem()
		{
		}


		/// <summary>
		/// Initializes a new instance of the <see cref="VKBelegeZKDItem"/> class.
		/// </summary>
		/// <remarks>This constructor should not be used. Use the factory methods for item creation.</remarks>
		public VKBelegeZKDItem(int belID, short mandant)
		{
			// Only the first two key parts are set here; ID stays unset until it is assigned,
			// which Delete does right after calling this constructor.
			BelID = belID;
			Mandant = mandant;
		}


		/// <summary>
		/// Initializes a new instance of the <see cref="VKBelegeZKDItem"/> class.
		/// </summary>
		/// <remarks>This constructor should not be used. Use the factory methods for item creation.</remarks>
		public VKBelegeZKDItem(VKBelegeZKDItem source)
		{
			// Copies the state of the source item through the base class Clone, so this
			// constructor needs a non-null source.
			this.Clone(source);
		}
		#endregion // Constructors


		#region Public Properties
		/// <summary>
		/// Gets /  sets the value of BelID.
		/// </summary>
		public int BelID
		{
			// Key part of the entity: BelID, Mandant and ID together identify one row, as the
			// three clause parameters in Fetch and the three filters in FindItem show.
			get { return this.GetInt32(VKBelegeZKDItem.BelIDFieldID); }
			set { this[VKBelegeZKDItem.BelIDFieldID] = value; }
		}

		
		/// <summary>
		/// Gets /  sets the value of Mandant.
		/// </summary>
		public short Mandant
		{
			get { return this.GetInt16(VKBelegeZKDItem.MandantFieldID); }
			set { this[VKBelegeZKDItem.MandantFieldID] = value; }
		}

		
		/// <summary>
		/// Gets /  sets the value of Zahlungskond.
		/// </summary>
		public string Zahlungskond
		{
			// Nullable accessor: a database null comes back as null, while ZahlungskondValue below
			// reads the same column through GetString.
			get { return this.GetNullableString(VKBelegeZKDItem.ZahlungskondFieldID); }
			set { this[VKBelegeZKDItem.ZahlungskondFieldID] = value; }
		}

		/// <summary>
		/// The attributes keep this read-only twin out of data binding and property grids, so bound
		/// grids show only the nullable property above.
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Gets the value of ZahlungskondValue.
		/// </summary>
		public string ZahlungskondValue
		{
			get { return this.GetString(VKBelegeZKDItem.ZahlungskondFieldID); }
		}


		/// <summary>
		/// Gets /  sets the value of Inkassoart.
		/// </summary>
		public string Inkassoart
		{
			get { return this.GetNullableString(VKBelegeZKDItem.InkassoartFieldID); }
			set { this[VKBelegeZKDItem.InkassoartFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Gets the value of InkassoartValue.
		/// </summary>
		public string InkassoartValue
		{
			get { return this.GetString(VKBelegeZKDItem.InkassoartFieldID); }
		}


		/// <summary>
		/// Gets /  sets the value of Nettobedingung.
		/// </summary>
		public string Nettobedingung
		{
			get { return this.GetNullableString(VKBelegeZKDItem.NettobedingungFieldID); }
			set { this[VKBelegeZKDItem.NettobedingungFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Gets the value of NettobedingungValue.
		/// </summary>
		public string NettobedingungValue
		{
			get { return this.GetString(VKBelegeZKDItem.NettobedingungFieldID); }
		}


		/// <summary>
		/// Gets /  sets the value of Skontobedingung1.
		/// </summary>
		public string Skontobedingung1
		{
			get { return this.GetNullableString(VKBelegeZKDItem.Skontobedingung1FieldID); }
			set { this[VKBelegeZKDItem.Skontobedingung1FieldID] = value; }
		}

		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Gets the value of Skontobedingung1Value.
		/// </summary>
		public string Skontobedingung1Value
		{
			get { return this.GetString(VKBelegeZKDItem.Skontobedingung1FieldID); }
		}


		/// <summary>
		/// Gets /  sets the value of Skontobedingung2.
		/// </summary>
		public string Skontobedingung2
		{
			get { return this.GetNullableString(VKBelegeZKDItem.Skontobedingung2FieldID); }
			set { this[VKBelegeZKDItem.Skontobedingung2FieldID] = value; }
		}

		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Gets the value of Skontobedingung2Value.
		/// </summary>
		public string Skontobedingung2Value
		{
			get { return this.GetString(VKBelegeZKDItem.Skontobedingung2FieldID); }
		}


		/// <summary>
		/// Gets /  sets the value of Skontoprozent1.
		/// </summary>
		public decimal? Skontoprozent1
		{
			// Null means no value is stored; Skontoprozent1Value reads the same column without the
			// nullable wrapper.
			get { return this.GetNullableDecimal(VKBelegeZKDItem.Skontoprozent1FieldID); }
			set { this[VKBelegeZKDItem.Skontoprozent1FieldID] = value; }
		}

		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Gets the value of Skontoprozent1Value.
		/// </summary>
		public decimal Skontoprozent1Value
		{
			get { return this.GetDecimal(VKBelegeZKDItem.Skontoprozent1FieldID); }
		}


		/// <summary>
		/// Gets /  sets the value of Skontoprozent2.
		/// </summary>
		public decimal? Skontoprozent2
		{
			get { return this.GetNullableDecimal(VKBelegeZKDItem.Skontoprozent2FieldID); }
			set { this[VKBelegeZKDItem.Skontoprozent2FieldID] = value; }
		}

		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Gets the value of Skontoprozent2Value.
		/// </summary>
		public decimal Skontoprozent2Value
		{
			get { return this.GetDecimal(VKBelegeZKDItem.Skontoprozent2FieldID); }
		}


		/// <summary>
		/// Gets /  sets the value of IstStandard.
		/// </summary>
		public bool IstStandard
		{
			// The flag is stored as a short: the setter writes -1 for true and 0 for false, and
			// the getter treats any nonzero value as true, so -1 and 1 both read as true.
			get { return System.Convert.ToBoolean(this.GetInt16(VKBelegeZKDItem.IstStandardFieldID)); }
			set
			{
				// Writes -1 rather than 1 for true; other code that compares the raw column
				// against a specific value has to expect -1.
				if (value)
					this[VKBelegeZKDItem.IstStandardFieldID] = (short) -1;
				else
					this[VKBelegeZKDItem.IstStandardFieldID] = (short) 0;
			}
		}


		/// <summary>
		/// Gets /  sets the value of Betrag.
		/// </summary>
		public decimal? Betrag
		{
			get { return this.GetNullableDecimal(VKBelegeZKDItem.BetragFieldID); }
			set { this[VKBelegeZKDItem.BetragFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Gets the value of BetragValue.
		/// </summary>
		public decimal BetragValue
		{
			get { return this.GetDecimal(VKBelegeZKDItem.BetragFieldID); }
		}


		/// <summary>
		/// Gets /  sets the value of Faelligkeit.
		/// </summary>
		public DateTime? Faelligkeit
		{
			// Null means no due date is stored; FaelligkeitValue returns a plain DateTime for the
			// same column.
			get { return this.GetNullableDateTime(VKBelegeZKDItem.FaelligkeitFieldID); }
			set { this[VKBelegeZKDItem.FaelligkeitFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Gets the value of FaelligkeitValue.
		/// </summary>
		public DateTime FaelligkeitValue
		{
			get { return this.GetDateTime(VKBelegeZKDItem.FaelligkeitFieldID); }
		}


		/// <summary>
		/// Gets /  sets the value of ID.
		/// </summary>
		public int ID
		{
			// Third key part alongside BelID and Mandant; it is not set by either keyed
			// constructor.
			get { return this.GetInt32(VKBelegeZKDItem.IDFieldID); }
			set { this[VKBelegeZKDItem.IDFieldID] = value; }
		}

		
		/// <summary>
		/// Gets /  sets the value of KKGesellschaft.
		/// </summary>
		public string KKGesellschaft
		{
			get { return this.GetNullableString(VKBelegeZKDItem.KKGesellschaftFieldID); }
			set { this[VKBelegeZKDItem.KKGesellschaftFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Gets the value of KKGesellschaftValue.
		/// </summary>
		public string KKGesellschaftValue
		{
			get { return this.GetString(VKBelegeZKDItem.KKGesellschaftFieldID); }
		}


		/// <summary>
		/// Gets /  sets the value of KKNummer.
		/// </summary>
		public string KKNummer
		{
			get { return this.GetNullableString(VKBelegeZKDItem.KKNummerFieldID); }
			set { this[VKBelegeZKDItem.KKNummerFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Gets the value of KKNummerValue.
		/// </summary>
		public string KKNummerValue
		{
			get { return this.GetString(VKBelegeZKDItem.KKNummerFieldID); }
		}


		/// <summary>
		/// Gets /  sets the value of KKGueltigkeit.
		/// </summary>
		public short? KKGueltigkeit
		{
			// Stored as a nullable short, unlike the other card fields, which are strings.
			get { return this.GetNullableInt16(VKBelegeZKDItem.KKGueltigkeitFieldID); }
			set { this[VKBelegeZKDItem.KKGueltigkeitFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Gets the value of KKGueltigkeitValue.
		/// </summary>
		public short KKGueltigkeitValue
		{
			get { return this.GetInt16(VKBelegeZKDItem.KKGueltigkeitFieldID); }
		}


		/// <summary>
		/// Gets /  sets the value of KKGenehmigung.
		/// </summary>
		public string KKGenehmigung
		{
			get { return this.GetNullableString(VKBelegeZKDItem.KKGenehmigungFieldID); }
			set { this[VKBelegeZKDItem.KKGenehmigungFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Gets the value of KKGenehmigungValue.
		/// </summary>
		public string KKGenehmigungValue
		{
			get { return this.GetString(VKBelegeZKDItem.KKGenehmigungFieldID); }
		}


		/// <summary>
		/// Gets /  sets the value of KKInhaber.
		/// </summary>
		public string KKInhaber
		{
			get { return this.GetNullableString(VKBelegeZKDItem.KKInhaberFieldID); }
			set { this[VKBelegeZKDItem.KKInhaberFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Gets the value of KKInhaberValue.
		/// </summary>
		public string KKInhaberValue
		{
			get { return this.GetString(VKBelegeZKDItem.KKInhaberFieldID); }
		}


		/// <summary>
		/// Gets /  sets the value of AZV.
		/// </summary>
		public string AZV
		{
			get { return this.GetNullableString(VKBelegeZKDItem.AZVFieldID); }
			set { this[VKBelegeZKDItem.AZVFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Gets the value of AZVValue.
		/// </summary>
		public string AZVValue
		{
			get { return this.GetString(VKBelegeZKDItem.AZVFieldID); }
		}


		/// <summary>
		/// Gets /  sets the value of BetragNichtSkontierfaehig.
		/// </summary>
		public decimal? BetragNichtSkontierfaehig
		{
			get { return this.GetNullableDecimal(VKBelegeZKDItem.BetragNichtSkontierfaehigFieldID); }
			set { this[VKBelegeZKDItem.BetragNichtSkontierfaehigFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Gets the value of BetragNichtSkontierfaehigValue.
		/// </summary>
		public decimal BetragNichtSkontierfaehigValue
		{
			get { return this.GetDecimal(VKBelegeZKDItem.BetragNichtSkontierfaehigFieldID); }
		}


		/// <summary>
		/// Row version bytes, hidden from binding and browsing like the Value twins.
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Gets /  sets the value of Timestamp.
		/// </summary>
		public byte[] Timestamp
		{
			get { return this.GetBytes(VKBelegeZKDItem.TimestampFieldID); }
			set { this[VKBelegeZKDItem.TimestampFieldID] = value; }
		}

		
		/// <summary>
		/// Gets the type of the current entity.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof (VKBelegeZKDItem); }
		}
		#endregion // Public Properties


		#region Methods and Factory Methods
		#region Create
		/// <summary>
		/// Creates a new item.
		/// </summary>
		/// <param name="adapter">The adapter.</param>
		/// <remarks>This method has no corresponding Stored Procedure- The object is only created by using the constructor. The object is not inserted into the database!</remarks>
		/// <revisionHistory>
		/// <revision date="09.11.2017"> 
		/// Generator version;
		/// </revision>
		/// </revisionHistory>
		public static VKBelegeZKDItem Create(IEntityAdapter adapter, int belID, short mandant)
		{
			// Builds the item in memory and attaches the adapter; nothing is written to the
			// database until the adapter saves it.
			return new VKBelegeZKDItem(belID, mandant) { Adapter = adapter };
		}					

		#endregion // Create

		
		#region Fetch

		/// <summary>
		/// Fetches the specified entity instance.
		/// </summary>
		/// <param name="adapter">The adapter.</param>
		/// <revisionHistory>
		/// <revision date="09.11.2017"> 
		/// Generator version;
		/// </revision>
		/// </revisionHistory>
		public static VKBelegeZKDItem Fetch(IEntityAdapter adapter, int belID, short mandant, int iD)
		{
			// Defaults to a normal read with no uncommitted snapshot.
			return Fetch(adapter, belID, mandant, iD, false);
		}

		/// <summary>
		/// Fetches the specified entity instance.
		/// </summary>
		/// <param name="adapter">The adapter.</param>
		/// <param name="uncommittedSnapshot">Allow uncommitted reads - i.e. get the records before the current update is committed.</param>
		/// <revisionHistory>
		/// <revision date="09.11.2017"> 
		/// Generator version;
		/// </revision>
		/// </revisionHistory>
		public static VKBelegeZKDItem Fetch(IEntityAdapter adapter, int belID, short mandant, int iD, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			// When true, the read may return rows from an update that is not yet committed.
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// All three key columns go into the clause, so the query selects one row, the same key
			// FindItem uses.
			parameters.AddClauseParameter(VKBelegeZKDItem.BelIDFieldID, belID);
			parameters.AddClauseParameter(VKBelegeZKDItem.MandantFieldID, mandant);
			parameters.AddClauseParameter(VKBelegeZKDItem.IDFieldID, iD);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches the specified entity instance.
		/// </summary>
		/// <param name="adapter">The adapter.</param>
		/// <param name="parameters">The query parameters.</param>
		/// <revisionHistory>
		/// <revision date="09.11.2017"> 
		/// Generator version;
		/// </revision>
		/// </revisionHistory>
		public static VKBelegeZKDItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// What comes back when no row matches depends on the adapter.
			return adapter.Fetch<VKBelegeZKDItem> (parameters);
		}

		#endregion // Fetch


		#region Delete

		/// <summary>
		/// Deletes the specified entity instance.
		/// </summary>
		/// <param name="adapter">The adapter.</param>
		/// <revisionHistory>
		/// <revision date="09.11.2017"> 
		/// Generator version;
		/// </revision>
		/// </revisionHistory>
		public static bool Delete(IEntityAdapter adapter, int belID, short mandant, int iD)
		{
            // Builds a key-only item; only the key values are filled in, and the adapter deletes
            // by them.
            VKBelegeZKDItem item = new VKBelegeZKDItem(belID, mandant);
			// ID is assigned here because the two-argument constructor covers only BelID and
			// Mandant; without it the third key part would stay unset.
			item.ID = iD;
			// Returns false when the adapter reports the delete as not succeeded.
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion // Delete
		#endregion // Methods and Factory Methods

		#region Update Collection Extensions

		/// <summary>
		/// Empty override, so no dependent data is updated when a child entity changes.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion // Update Collection Extensions

	} // VKBelegeZKDItem

} // Renlarex.OfficeLine.Data.Entities.Main

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Defines the item collection <see cref="VKBelegeZKDItem"/>.
	/// </summary>
	/// <revisionHistory>
	/// <revision date="09.11.2017"> 
	/// Generator version;
	/// </revision>
	/// </revisionHistory>
	[global::System.Serializable()]
	public class VKBelegeZKDSet: EntitySet<VKBelegeZKDItem>
	{
		#region Constructors
		/// <summary>
		/// Initializes a new instance of the <see cref="VKBelegeZKDSet"/> class.
		/// </summary>
		public VKBelegeZKDSet()
		{
		}
		#endregion // Constructors


		#region Public properties

		/// <summary>
		/// Gets the type of the current entity.
		/// </summary>
		public override Type EntityType
		{
			// Reports the item type, not the set type.
			get { return typeof (VKBelegeZKDItem); }
		}
		#endregion // Public properties


		#region Methods
		#region Factory methods

		#region Fetch
		/// <summary>
		/// Fetches the entity instances of the specified client.
		/// </summary>
		/// <param name="adapter">The adapter.</param>
		/// <revisionHistory>
		/// <revision date="09.11.2017"> 
		/// Generator version;
		/// </revision>
		/// </revisionHistory>
		public static VKBelegeZKDSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Defaults to a normal read with no uncommitted snapshot.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches the entity instances of the specified client.
		/// </summary>
		/// <param name="adapter">The adapter.</param>
		/// <param name="uncommittedSnapshot">Allow uncommitted reads - i.e. get the records before the current update is committed.</param>
		/// <revisionHistory>
		/// <revision date="09.11.2017"> 
		/// Generator version;
		/// </revision>
		/// </revisionHistory>
		public static VKBelegeZKDSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// Filters on Mandant alone, so every row of that company is loaded regardless of
			// BelID.
			parameters.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Fetches the entity instances matching the query parameters.
		/// </summary>
		/// <param name="adapter">The adapter.</param>
		/// <param name="parameters">The query parameters.</param>
		/// <revisionHistory>
		/// <revision date="09.11.2017"> 
		/// Generator version;
		/// </revision>
		/// </revisionHistory>
		public static VKBelegeZKDSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// A custom parameter list lets a caller combine other clauses than the company filter.
			return adapter.Fetch<VKBelegeZKDSet> (parameters);
		}


		#endregion // Fetch
		#endregion // Factory methods


		#region Filter
		/// <summary>
		/// Gets the instance of <see cref="VKBelegeZKDItem"/> in the current collection with the specified key (the key is defined in the DB table).
		/// </summary>
		/// <returns>The requested item or <see langword="null"/> (Visual Basic: Nothing) if not found.</returns>
		public VKBelegeZKDItem FindItem(int belID, short mandant, int iD)
		{
			// Searches only the items already loaded in this set, not the database; returns null
			// when no item matches all three key parts.
			PredicatePropertyCollection filter = new PredicatePropertyCollection();
			filter.AddEquals("BelID", belID); 
			filter.AddEquals("Mandant", mandant); 
			filter.AddEquals("ID", iD); 
			return this.FindFirst(filter);
		}
		#endregion // Filter
		#endregion // Methods
	} // VKBelegeZKDSet
} // Renlarex.OfficeLine.Data.Entities.Main
