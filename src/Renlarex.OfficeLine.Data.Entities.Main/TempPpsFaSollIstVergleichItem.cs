using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This class represents a business entity of type TempPpsFaSollIstVergleichItem.
	/// </summary>
	[Serializable]
	public class TempPpsFaSollIstVergleichItem : EntityItem
	{
		/// <summary>
		/// These field IDs are the keys under which values are stored in the base item and the
		/// names used in query clauses; keep them in step with the table.
		/// </summary>
		public const string ConnIDFieldID = "ConnID";
		public const string BelIDFieldID = "BelID";
		public const string MandantFieldID = "Mandant";
		public const string IstzeitFieldID = "Istzeit";
		public const string SollzeitFieldID = "Sollzeit";
		public const string IstStartTerminFieldID = "IstStartTermin";
		public const string SollStartTerminFieldID = "SollStartTermin";
		public const string IstEndeTerminFieldID = "IstEndeTermin";
		public const string SollEndeTerminFieldID = "SollEndeTermin";
		public const string TimestampFieldID = "Timestamp";
		
		/// <summary>
		/// Initializes a new instance of the TempPpsFaSollIstVergleichItem class.
		/// </summary>
		public TempPpsFaSollIstVergleichItem() 
		{
		}
		
		/// <summary>
		/// Initializes a new instance of the TempPpsFaSollIstVergleichItem 
		/// class using key values.
		/// </summary>
		public TempPpsFaSollIstVergleichItem(int connID, int belID, short mandant) 
		{
			// ConnID, BelID and Mandant make up the key used by Fetch, Delete and FindItem, so all
			// three must be set together.
			this.ConnID = connID;
			this.BelID = belID;
			this.Mandant = mandant;
		}
		
		/// <summary>
		/// Initializes a new instance of the TempPpsFaSollIstVergleichItem 
		/// class by copying another instance.
		/// </summary>
		public TempPpsFaSollIstVergleichItem(TempPpsFaSollIstVergleichItem source) 
		{
			Clone(source);
		}
		
		/// <summary>
		/// Gets or sets the value of ConnID.
		/// </summary>
		public int ConnID
		{
			get { return GetInt32(ConnIDFieldID); }
			set { this[ConnIDFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of BelID.
		/// </summary>
		public int BelID
		{
			get { return GetInt32(BelIDFieldID); }
			set { this[BelIDFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of Mandant.
		/// </summary>
		public short Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of Istzeit.
		/// </summary>
		public int Istzeit
		{
			// Istzeit and Sollzeit are non-nullable ints read with GetInt32, so a missing value is
			// not told apart by the type from a stored number.
			get { return GetInt32(IstzeitFieldID); }
			set { this[IstzeitFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of Sollzeit.
		/// </summary>
		public int Sollzeit
		{
			get { return GetInt32(SollzeitFieldID); }
			set { this[SollzeitFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of IstStartTermin.
		/// </summary>
		public DateTime? IstStartTermin
		{
			// The start and end dates are nullable; use the nullable property when a date may be
			// absent and the Value form only when it is known to be set.
			get { return GetNullableDateTime(IstStartTerminFieldID); }
			set { this[IstStartTerminFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of IstStartTermin, without testing for <see langword="null"/> value.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime IstStartTerminValue
		{
			// This reads through GetDateTime rather than the nullable getter and is hidden from
			// binding and browsers.
			get { return GetDateTime(IstStartTerminFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of SollStartTermin.
		/// </summary>
		public DateTime? SollStartTermin
		{
			get { return GetNullableDateTime(SollStartTerminFieldID); }
			set { this[SollStartTerminFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of SollStartTermin, without testing for <see langword="null"/> value.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime SollStartTerminValue
		{
			get { return GetDateTime(SollStartTerminFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of IstEndeTermin.
		/// </summary>
		public DateTime? IstEndeTermin
		{
			get { return GetNullableDateTime(IstEndeTerminFieldID); }
			set { this[IstEndeTerminFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of IstEndeTermin, without testing for <see langword="null"/> value.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime IstEndeTerminValue
		{
			get { return GetDateTime(IstEndeTerminFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of SollEndeTermin.
		/// </summary>
		public DateTime? SollEndeTermin
		{
			get { return GetNullableDateTime(SollEndeTerminFieldID); }
			set { this[SollEndeTerminFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of SollEndeTermin, without testing for <see langword="null"/> value.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime SollEndeTerminValue
		{
			get { return GetDateTime(SollEndeTerminFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Timestamp.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[]  Timestamp
		{
			// Timestamp is hidden from binding and is meant to travel with the row as it was read.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>
		/// Gets the dynamic type of this entity item.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(TempPpsFaSollIstVergleichItem); }
		}
		
		#region Static Methods
		
		/// <summary>
		/// Create a new instance of <see cref="TempPpsFaSollIstVergleichItem"/> using primary key values.
		/// </summary>
		public static TempPpsFaSollIstVergleichItem Create(IEntityAdapter adapter,  int connID,  int belID,  short mandant)
		{
			// The item is only built and linked to the adapter here; saving is a separate step.
			return new TempPpsFaSollIstVergleichItem(connID, belID, mandant) { Adapter = adapter };
		}

		/// <summary>
		/// Fetch a single instance of <see cref="TempPpsFaSollIstVergleichItem"/> using primary key values.
		/// </summary>
		public static TempPpsFaSollIstVergleichItem Fetch(IEntityAdapter adapter,  int connID,  int belID,  short mandant)
		{
			return Fetch(adapter, connID, belID, mandant, false);
		}
		/// <summary>
		/// Fetch a single instance of <see cref="TempPpsFaSollIstVergleichItem"/> using primary key values.
		/// </summary>
		public static TempPpsFaSollIstVergleichItem Fetch(IEntityAdapter adapter,  int connID,  int belID,  short mandant, bool uncommittedSnapshot)
		{
			// The full three-part key is added as clause parameters, so the query is aimed at one
			// row.
			QueryParameterList parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
			parameters.AddClauseParameter(TempPpsFaSollIstVergleichItem.ConnIDFieldID, connID);
			parameters.AddClauseParameter(TempPpsFaSollIstVergleichItem.BelIDFieldID, belID);
			parameters.AddClauseParameter(TempPpsFaSollIstVergleichItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Fetch a single instance of <see cref="TempPpsFaSollIstVergleichItem"/>.
		/// </summary>
		public static TempPpsFaSollIstVergleichItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsFaSollIstVergleichItem>(parameters);
		}

		/// <summary>
		/// Delete an instance of <see cref="TempPpsFaSollIstVergleichItem"/> using primary key values.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter,  int connID,  int belID,  short mandant)
		{
			// A new item carrying only the key is enough to identify the row to delete.
			TempPpsFaSollIstVergleichItem entity = new TempPpsFaSollIstVergleichItem(connID, belID, mandant);
			// The outcome is returned as a bool; a failed delete yields false rather than throwing
			// here.
			return adapter.TryDelete(entity).IsSucceeded;
		}
		#endregion Static Methods
		/// <summary />
		protected override void UpdateConstrainedData(IEntityItem childEntity) 
		{
		}

	}
	
	/// <summary />
	[Serializable]
	public class TempPpsFaSollIstVergleichSet : EntitySet<TempPpsFaSollIstVergleichItem>
	{
		/// <summary>
		/// Initializes a new instance of the TempPpsFaSollIstVergleichSet class.
		/// </summary>
		public TempPpsFaSollIstVergleichSet() 
		{
		}
		/// <summary>
		/// Gets the dynamic type of the set's underlying entity items.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(TempPpsFaSollIstVergleichItem); }
		}
		#region Static Methods
		
		/// <summary>
		/// Fetch an instance of <see cref="TempPpsFaSollIstVergleichSet"/>.
		/// </summary>
		public static TempPpsFaSollIstVergleichSet Fetch(IEntityAdapter adapter,  short mandant)
		{
			return Fetch(adapter, mandant, false);
		}
		/// <summary>
		/// Fetch an instance of <see cref="TempPpsFaSollIstVergleichSet"/>.
		/// </summary>
		public static TempPpsFaSollIstVergleichSet Fetch(IEntityAdapter adapter,  short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
			// Filtering is by Mandant alone, so all orders and connections of the company are
			// returned.
			parameters.AddClauseParameter("Mandant", mandant)
			;
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Fetch an instance of <see cref="TempPpsFaSollIstVergleichSet"/>.
		/// </summary>
		public static TempPpsFaSollIstVergleichSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsFaSollIstVergleichSet>(parameters);
		}
		#endregion Static Methods
		
		/// <summary>
		/// Find a typed entity item using key values.
		/// </summary>
		public TempPpsFaSollIstVergleichItem FindItem(int connID, int belID, short mandant)
		{
			// FindItem searches only the items already in this set, not the database.
			PredicatePropertyCollection keys = new PredicatePropertyCollection();
			keys.AddEquals(TempPpsFaSollIstVergleichItem.ConnIDFieldID, connID);
			keys.AddEquals(TempPpsFaSollIstVergleichItem.BelIDFieldID, belID);
			keys.AddEquals(TempPpsFaSollIstVergleichItem.MandantFieldID, mandant);
			return this.FindFirst(keys);
		}
	}
}
