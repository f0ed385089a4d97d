using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This class stores one of the items that may be contained by the <see cref="VKBelegeZuschlaegeSet"/> class.
	/// </summary>
	/// <revisionHistory>
	/// <revision date="09.11.2017"> 
	/// Generator version;
	/// </revision>
	/// </revisionHistory>
	[global::System.Serializable()]
	public class VKBelegeZuschlaegeItem: EntityItem
	{
		#region Field IDs
		/// <summary>
		/// Column keys used by the getters and setters, by the Fetch clauses and by the FindItem
		/// filters; the filters use the same names as string literals, so both have to change
		/// together.
		/// </summary>
		public const string BelIDFieldID = "BelID";
		public const string ZuschlagIDFieldID = "ZuschlagID";
		public const string VorPosIDFieldID = "VorPosID";
		public const string MandantFieldID = "Mandant";
		public const string ZuschlagFieldID = "Zuschlag";
		public const string ZuschlagInternFieldID = "ZuschlagIntern";
		public const string AbWertFieldID = "AbWert";
		public const string SortierungFieldID = "Sortierung";
		public const string ErloescodeFieldID = "Erloescode";
		public const string SachkontoFieldID = "Sachkonto";
		public const string SteuerklasseFieldID = "Steuerklasse";
		public const string SteuercodeFieldID = "Steuercode";
		public const string SteuerperiodeFieldID = "Steuerperiode";
		public const string SteuerbetragFieldID = "Steuerbetrag";
		public const string IstErledigtFieldID = "IstErledigt";
		public const string SCKennzeichenFieldID = "SCKennzeichen";
		public const string ReverseChargeFieldID = "ReverseCharge";
		public const string BesteuerungsartFieldID = "Besteuerungsart";
		public const string IstSkontierfaehigFieldID = "IstSkontierfaehig";
		public const string TimestampFieldID = "Timestamp";
		#endregion // Field IDs


		#region Constructors
		/// <summary>
		/// Initializes a new instance of the <see cref="VKBelegeZuschlaegeItem"/> class.
		/// </summary>
		/// <remarks>This constructor should not be used. Use the factory methods for item creation.</remarks>
		public VKBelegeZuschlaegeItem()
		{
		}


		/// <summary>
		/// Initializes a new instance of the <see cref="VKBelegeZuschlaegeItem"/> class.
		/// </summary>
		/// <remarks>This constructor should not be used. Use the factory methods for item creation.</remarks>
		public VKBelegeZuschlaegeItem(int belID, int zuschlagID, int vorPosID, short mandant)
		{
			// All four key parts are set, so an item built here can be passed straight to the
			// adapter for a delete.
			BelID = belID;
			ZuschlagID = zuschlagID;
			VorPosID = vorPosID;
			Mandant = mandant;
		}


		/// <summary>
		/// Initializes a new instance of the <see cref="VKBelegeZuschlaegeItem"/> class.
		/// </summary>
		/// <remarks>This constructor should not be used. Use the factory methods for item creation.</remarks>
		public VKBelegeZuschlaegeItem(VKBelegeZuschlaegeItem source)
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
			// Key part: BelID, ZuschlagID, VorPosID and Mandant together form the key used by
			// Fetch, Delete and FindItem.
			get { return this.GetInt32(VKBelegeZuschlaegeItem.BelIDFieldID); }
			set { this[VKBelegeZuschlaegeItem.BelIDFieldID] = value; }
		}

		
		/// <summary>
		/// Gets /  sets the value of ZuschlagID.
		/// </summary>
		public int ZuschlagID
		{
			get { return this.GetInt32(VKBelegeZuschlaegeItem.ZuschlagIDFieldID); }
			set { this[VKBelegeZuschlaegeItem.ZuschlagIDFieldID] = value; }
		}

		
		/// <summary>
		/// Gets /  sets the value of VorPosID.
		/// </summary>
		public int VorPosID
		{
			get { return this.GetInt32(VKBelegeZuschlaegeItem.VorPosIDFieldID); }
			set { this[VKBelegeZuschlaegeItem.VorPosIDFieldID] = value; }
		}

		
		/// <summary>
		/// Gets /  sets the value of Mandant.
		/// </summary>
		public short Mandant
		{
			get { return this.GetInt16(VKBelegeZuschlaegeItem.MandantFieldID); }
			set { this[VKBelegeZuschlaegeItem.MandantFieldID] = value; }
		}

		
		/// <summary>
		/// Gets /  sets the value of Zuschlag.
		/// </summary>
		public decimal? Zuschlag
		{
			// Null means no amount is stored; ZuschlagValue reads the same column without the
			// nullable wrapper.
			get { return this.GetNullableDecimal(VKBelegeZuschlaegeItem.ZuschlagFieldID); }
			set { this[VKBelegeZuschlaegeItem.ZuschlagFieldID] = value; }
		}

		/// <summary>
		/// Hidden from data binding and browsing so bound views show only the nullable property.
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Gets the value of ZuschlagValue.
		/// </summary>
		public decimal ZuschlagValue
		{
			get { return this.GetDecimal(VKBelegeZuschlaegeItem.ZuschlagFieldID); }
		}


		/// <summary>
		/// Gets /  sets the value of ZuschlagIntern.
		/// </summary>
		public decimal? ZuschlagIntern
		{
			get { return this.GetNullableDecimal(VKBelegeZuschlaegeItem.ZuschlagInternFieldID); }
			set { this[VKBelegeZuschlaegeItem.ZuschlagInternFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Gets the value of ZuschlagInternValue.
		/// </summary>
		public decimal ZuschlagInternValue
		{
			get { return this.GetDecimal(VKBelegeZuschlaegeItem.ZuschlagInternFieldID); }
		}


		/// <summary>
		/// Gets /  sets the value of AbWert.
		/// </summary>
		public decimal? AbWert
		{
			get { return this.GetNullableDecimal(VKBelegeZuschlaegeItem.AbWertFieldID); }
			set { this[VKBelegeZuschlaegeItem.AbWertFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Gets the value of AbWertValue.
		/// </summary>
		public decimal AbWertValue
		{
			get { return this.GetDecimal(VKBelegeZuschlaegeItem.AbWertFieldID); }
		}


		/// <summary>
		/// Gets /  sets the value of Sortierung.
		/// </summary>
		public short? Sortierung
		{
			get { return this.GetNullableInt16(VKBelegeZuschlaegeItem.SortierungFieldID); }
			set { this[VKBelegeZuschlaegeItem.SortierungFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Gets the value of SortierungValue.
		/// </summary>
		public short SortierungValue
		{
			get { return this.GetInt16(VKBelegeZuschlaegeItem.SortierungFieldID); }
		}


		/// <summary>
		/// Gets /  sets the value of Erloescode.
		/// </summary>
		public short? Erloescode
		{
			get { return this.GetNullableInt16(VKBelegeZuschlaegeItem.ErloescodeFieldID); }
			set { this[VKBelegeZuschlaegeItem.ErloescodeFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Gets the value of ErloescodeValue.
		/// </summary>
		public short ErloescodeValue
		{
			get { return this.GetInt16(VKBelegeZuschlaegeItem.ErloescodeFieldID); }
		}


		/// <summary>
		/// Gets /  sets the value of Sachkonto.
		/// </summary>
		public string Sachkonto
		{
			get { return this.GetNullableString(VKBelegeZuschlaegeItem.SachkontoFieldID); }
			set { this[VKBelegeZuschlaegeItem.SachkontoFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Gets the value of SachkontoValue.
		/// </summary>
		public string SachkontoValue
		{
			get { return this.GetString(VKBelegeZuschlaegeItem.SachkontoFieldID); }
		}


		/// <summary>
		/// Gets /  sets the value of Steuerklasse.
		/// </summary>
		public short? Steuerklasse
		{
			get { return this.GetNullableInt16(VKBelegeZuschlaegeItem.SteuerklasseFieldID); }
			set { this[VKBelegeZuschlaegeItem.SteuerklasseFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Gets the value of SteuerklasseValue.
		/// </summary>
		public short SteuerklasseValue
		{
			get { return this.GetInt16(VKBelegeZuschlaegeItem.SteuerklasseFieldID); }
		}


		/// <summary>
		/// Gets /  sets the value of Steuercode.
		/// </summary>
		public short? Steuercode
		{
			get { return this.GetNullableInt16(VKBelegeZuschlaegeItem.SteuercodeFieldID); }
			set { this[VKBelegeZuschlaegeItem.SteuercodeFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Gets the value of SteuercodeValue.
		/// </summary>
		public short SteuercodeValue
		{
			get { return this.GetInt16(VKBelegeZuschlaegeItem.SteuercodeFieldID); }
		}


		/// <summary>
		/// Gets /  sets the value of Steuerperiode.
		/// </summary>
		public Int32? Steuerperiode
		{
			// Declared as Int32 while the other codes here are shorts; assign an int so the column
			// keeps its type.
			get { return this.GetNullableInt32(VKBelegeZuschlaegeItem.SteuerperiodeFieldID); }
			set { this[VKBelegeZuschlaegeItem.SteuerperiodeFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Gets the value of SteuerperiodeValue.
		/// </summary>
		public Int32 SteuerperiodeValue
		{
			get { return this.GetInt32(VKBelegeZuschlaegeItem.SteuerperiodeFieldID); }
		}


		/// <summary>
		/// Gets /  sets the value of Steuerbetrag.
		/// </summary>
		public decimal? Steuerbetrag
		{
			get { return this.GetNullableDecimal(VKBelegeZuschlaegeItem.SteuerbetragFieldID); }
			set { this[VKBelegeZuschlaegeItem.SteuerbetragFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Gets the value of SteuerbetragValue.
		/// </summary>
		public decimal SteuerbetragValue
		{
			get { return this.GetDecimal(VKBelegeZuschlaegeItem.SteuerbetragFieldID); }
		}


		/// <summary>
		/// Gets /  sets the value of IstErledigt.
		/// </summary>
		public bool IstErledigt
		{
			// Stored as a short: the setter writes -1 for true and 0 for false, and the getter
			// treats any nonzero value as true.
			get { return System.Convert.ToBoolean(this.GetInt16(VKBelegeZuschlaegeItem.IstErledigtFieldID)); }
			set
			{
				if (value)
					this[VKBelegeZuschlaegeItem.IstErledigtFieldID] = (short) -1;
				else
					this[VKBelegeZuschlaegeItem.IstErledigtFieldID] = (short) 0;
			}
		}


		/// <summary>
		/// Gets /  sets the value of SCKennzeichen.
		/// </summary>
		public short? SCKennzeichen
		{
			get { return this.GetNullableInt16(VKBelegeZuschlaegeItem.SCKennzeichenFieldID); }
			set { this[VKBelegeZuschlaegeItem.SCKennzeichenFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Gets the value of SCKennzeichenValue.
		/// </summary>
		public short SCKennzeichenValue
		{
			get { return this.GetInt16(VKBelegeZuschlaegeItem.SCKennzeichenFieldID); }
		}


		/// <summary>
		/// Gets /  sets the value of ReverseCharge.
		/// </summary>
		public bool ReverseCharge
		{
			// Same short encoding as IstErledigt, with -1 for true and 0 for false.
			get { return System.Convert.ToBoolean(this.GetInt16(VKBelegeZuschlaegeItem.ReverseChargeFieldID)); }
			set
			{
				if (value)
					this[VKBelegeZuschlaegeItem.ReverseChargeFieldID] = (short) -1;
				else
					this[VKBelegeZuschlaegeItem.ReverseChargeFieldID] = (short) 0;
			}
		}


		/// <summary>
		/// Gets /  sets the value of Besteuerungsart.
		/// </summary>
		public short? Besteuerungsart
		{
			get { return this.GetNullableInt16(VKBelegeZuschlaegeItem.BesteuerungsartFieldID); }
			set { this[VKBelegeZuschlaegeItem.BesteuerungsartFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Gets the value of BesteuerungsartValue.
		/// </summary>
		public short BesteuerungsartValue
		{
			get { return this.GetInt16(VKBelegeZuschlaegeItem.BesteuerungsartFieldID); }
		}


		/// <summary>
		/// Gets /  sets the value of IstSkontierfaehig.
		/// </summary>
		public bool IstSkontierfaehig
		{
			// Same short encoding as the other flags, with -1 for true.
			get { return System.Convert.ToBoolean(this.GetInt16(VKBelegeZuschlaegeItem.IstSkontierfaehigFieldID)); }
			set
			{
				if (value)
					this[VKBelegeZuschlaegeItem.IstSkontierfaehigFieldID] = (short) -1;
				else
					this[VKBelegeZuschlaegeItem.IstSkontierfaehigFieldID] = (short) 0;
			}
		}


		/// <summary>
		/// Row version bytes, hidden from binding and browsing.
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Gets /  sets the value of Timestamp.
		/// </summary>
		public byte[] Timestamp
		{
			get { return this.GetBytes(VKBelegeZuschlaegeItem.TimestampFieldID); }
			set { this[VKBelegeZuschlaegeItem.TimestampFieldID] = value; }
		}

		
		/// <summary>
		/// Gets the type of the current entity.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof (VKBelegeZuschlaegeItem); }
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
		public static VKBelegeZuschlaegeItem Create(IEntityAdapter adapter, int belID, int zuschlagID, int vorPosID, short mandant)
		{
			// Builds the item in memory with all four key parts and attaches the adapter; it is
			// not inserted here.
			return new VKBelegeZuschlaegeItem(belID, zuschlagID, vorPosID, mandant) { Adapter = adapter };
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
		public static VKBelegeZuschlaegeItem Fetch(IEntityAdapter adapter, int belID, int zuschlagID, int vorPosID, short mandant)
		{
			// Defaults to a normal read with no uncommitted snapshot.
			return Fetch(adapter, belID, zuschlagID, vorPosID, mandant, false);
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
		public static VKBelegeZuschlaegeItem Fetch(IEntityAdapter adapter, int belID, int zuschlagID, int vorPosID, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			// When true, the read may return rows from an update that is not yet committed.
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// All four key parts go into the clause, so a single row is selected.
			parameters.AddClauseParameter(VKBelegeZuschlaegeItem.BelIDFieldID, belID);
			parameters.AddClauseParameter(VKBelegeZuschlaegeItem.ZuschlagIDFieldID, zuschlagID);
			parameters.AddClauseParameter(VKBelegeZuschlaegeItem.VorPosIDFieldID, vorPosID);
			parameters.AddClauseParameter(VKBelegeZuschlaegeItem.MandantFieldID, mandant);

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
		public static VKBelegeZuschlaegeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<VKBelegeZuschlaegeItem> (parameters);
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
		public static bool Delete(IEntityAdapter adapter, int belID, int zuschlagID, int vorPosID, short mandant)
		{
            // Unlike the payment-terms Delete, no extra assignment is needed because this
            // constructor already takes the whole key.
            VKBelegeZuschlaegeItem item = new VKBelegeZuschlaegeItem(belID, zuschlagID, vorPosID, mandant);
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

	} // VKBelegeZuschlaegeItem

} // Renlarex.OfficeLine.Data.Entities.Main

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Defines the item collection <see cref="VKBelegeZuschlaegeItem"/>.
	/// </summary>
	/// <revisionHistory>
	/// <revision date="09.11.2017"> 
	/// Generator version;
	/// </revision>
	/// </revisionHistory>
	[global::System.Serializable()]
	public class VKBelegeZuschlaegeSet: EntitySet<VKBelegeZuschlaegeItem>
	{
		#region Constructors
		/// <summary>
		/// Initializes a new instance of the <see cref="VKBelegeZuschlaegeSet"/> class.
		/// </summary>
		public VKBelegeZuschlaegeSet()
		{
		}
		#endregion // Constructors


		#region Public properties

		/// <summary>
		/// Gets the type of the current entity.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof (VKBelegeZuschlaegeItem); }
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
		public static VKBelegeZuschlaegeSet Fetch(IEntityAdapter adapter, short mandant)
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
		public static VKBelegeZuschlaegeSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// Filters on Mandant alone, so every surcharge row of that company is loaded.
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
		public static VKBelegeZuschlaegeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<VKBelegeZuschlaegeSet> (parameters);
		}


		#endregion // Fetch
		#endregion // Factory methods


		#region Filter
		/// <summary>
		/// Gets the instance of <see cref="VKBelegeZuschlaegeItem"/> in the current collection with the specified key (the key is defined in the DB table).
		/// </summary>
		/// <returns>The requested item or <see langword="null"/> (Visual Basic: Nothing) if not found.</returns>
		public VKBelegeZuschlaegeItem FindItem(int belID, int zuschlagID, int vorPosID, short mandant)
		{
			// Searches only the items already loaded in this set; returns null when no item
			// matches all four key parts.
			PredicatePropertyCollection filter = new PredicatePropertyCollection();
			filter.AddEquals("BelID", belID); 
			filter.AddEquals("ZuschlagID", zuschlagID); 
			filter.AddEquals("VorPosID", vorPosID); 
			filter.AddEquals("Mandant", mandant); 
			return this.FindFirst(filter);
		}
		#endregion // Filter
		#endregion // Methods
	} // VKBelegeZuschlaegeSet
} // Renlarex.OfficeLine.Data.Entities.Main
