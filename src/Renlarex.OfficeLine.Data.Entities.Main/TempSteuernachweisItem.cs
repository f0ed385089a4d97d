/*
 * Models one row of a temporary tax statement table as an EntityItem, with static helpers that
 * create, fetch and delete rows through an IEntityAdapter. Rows are identified by the pair ID and
 * ConnID, which Fetch, Delete and TempSteuernachweisSet.FindItem all match on. The keyed
 * constructor takes only ConnID, so ID has to be assigned separately, as Delete does.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.Text;
	using System.ComponentModel;
	using Renlarex.Core;
	using Renlarex.Core.ComponentModel;
	using Renlarex.OfficeLine.Data;

	[Serializable]
	public class TempSteuernachweisItem : EntityItem
	{
		public const string	IDFieldID = "ID";
		public const string	ConnIDFieldID = "ConnID";
		public const string	KennzifferFieldID = "Kennziffer";
		public const string	KtoFieldID = "Kto";
		public const string	SteuercodeFieldID = "Steuercode";
		public const string	SteuerartFieldID = "Steuerart";
		public const string	BetragFieldID = "Betrag";
		public const string	TimestampFieldID = "Timestamp";
		
		public TempSteuernachweisItem()
		{}
		
		/// <summary>
		/// Sets ConnID only, and ID stays unset until it is assigned.
		/// </summary>
		public TempSteuernachweisItem(int connID)
		{
			this.ConnID = connID;
		}

		// Copy constructor. 
		public TempSteuernachweisItem(TempSteuernachweisItem source) 
		{
			this.Clone(source);
		}
		
		#region Properties setters/getters + HasProp + GetValue/SetValue methods

		public int ID
		{
			// ID and ConnID use the non-nullable getter and have no hidden Value companion, unlike
			// the columns below.
			get { return base.GetInt32(IDFieldID); }
			set { this[IDFieldID] = value; }
		}
		
		public int ConnID
		{
			get { return base.GetInt32(ConnIDFieldID); }
			set { this[ConnIDFieldID] = value; }
		}
		
		public string Kennziffer
		{
			// Kennziffer and Kto are nullable strings, each with a hidden reader that goes through
			// the plain getter.
			get { return base.GetNullableString(KennzifferFieldID); }
			set { this[KennzifferFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string KennzifferValue
		{
			get { return base.GetString(KennzifferFieldID); }
		}

		public string Kto
		{
			get { return base.GetNullableString(KtoFieldID); }
			set { this[KtoFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string KtoValue
		{
			get { return base.GetString(KtoFieldID); }
		}

		public short? Steuercode
		{
			get { return base.GetNullableInt16(SteuercodeFieldID); }
			set { this[SteuercodeFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public short SteuercodeValue
		{
			get { return base.GetInt16(SteuercodeFieldID); }
		}

		public short? Steuerart
		{
			// Steuerart is a short here, unlike the string field of the same name in
			// TempSteuerdifferenzItem.
			get { return base.GetNullableInt16(SteuerartFieldID); }
			set { this[SteuerartFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public short SteuerartValue
		{
			get { return base.GetInt16(SteuerartFieldID); }
		}

		public decimal? Betrag
		{
			// Betrag is a nullable decimal, and BetragValue reads the same field through the
			// non-nullable getter.
			get { return base.GetNullableDecimal(BetragFieldID); }
			set { this[BetragFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal BetragValue
		{
			get { return base.GetDecimal(BetragFieldID); }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get { return base.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion

		/// <summary>
		/// Gets the type of this EntityItem. Each EntityItem will have a different type assigned
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(TempSteuernachweisItem); }
		}

		public static TempSteuernachweisItem Create(IEntityAdapter adapter, int connID)
		{
			// Create passes only connID and attaches the adapter, so the caller sets ID afterwards
			// if it is needed.
			TempSteuernachweisItem entityItem = new TempSteuernachweisItem(connID);
			entityItem.Adapter = adapter;
			return entityItem;
		}

		public static TempSteuernachweisItem Fetch(IEntityAdapter adapter, int iD, int connID)
		{
			// Passes false, so this overload never requests an uncommitted snapshot.
			return Fetch(adapter, iD, connID, false);
		}

		public static TempSteuernachweisItem Fetch(IEntityAdapter adapter, int iD, int connID, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// For example, Fetch(adapter, 5, 2) produces a list holding ID = 5 and ConnID = 2.
			parameters.AddClauseParameter(TempSteuernachweisItem.IDFieldID, iD);
			parameters.AddClauseParameter(TempSteuernachweisItem.ConnIDFieldID, connID);
			return Fetch(adapter, parameters);
		}

		public static TempSteuernachweisItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempSteuernachweisItem>(parameters);
		}
		
		public static bool Delete(IEntityAdapter adapter, int iD, int connID)
		{
			var temp = new TempSteuernachweisItem(connID);
			// The constructor cannot take the ID, so it is assigned here before TryDelete sees the
			// item; without this line only ConnID would be set.
			temp.ID = iD;
			return adapter.TryDelete(temp).IsSucceeded;
		}
		
		/// <summary>
		/// Invoked when a value for any property has been changed.
		/// Use this method to update constrained properties (e.g. linked entities).
		/// </summary>
		/// <param name="childEntity">The entity that was updated.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			// do nothing
		}
	}
}
