/*
 * Models one entry of a temporary UI cache table identified by Mandant, Wert and Art, plus an
 * optional ReserviertAm date and a Timestamp. Static helpers create, fetch and delete entries
 * through an IEntityAdapter. The three-value constructor sets exactly the fields that Fetch
 * queries on and that Delete passes to TryDelete.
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
	public class TempUICacheItem : EntityItem
	{
		public const string	MandantFieldID = "Mandant";
		public const string	WertFieldID = "Wert";
		public const string	ArtFieldID = "Art";
		public const string	ReserviertAmFieldID = "ReserviertAm";
		public const string	TimestampFieldID = "Timestamp";
		
		public TempUICacheItem()
		{}
		
		/// <summary>
		/// Sets Mandant, Wert and Art, while ReserviertAm and Timestamp stay unset.
		/// </summary>
		public TempUICacheItem(short mandant, string wert, string art)
		{
			this.Mandant = mandant;
			this.Wert = wert;
			this.Art = art;
		}

		// Copy constructor. 
		public TempUICacheItem(TempUICacheItem source) 
		{
			this.Clone(source);
		}
		
		#region Properties setters/getters + HasProp + GetValue/SetValue methods

		public short Mandant
		{
			// Mandant is a 16-bit value, matching the short parameters of Create, Fetch and Delete
			// here and of TempUICacheSet.Fetch.
			get { return base.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}
		
		public string Wert
		{
			get { return base.GetString(WertFieldID); }
			set { this[WertFieldID] = value; }
		}
		
		public string Art
		{
			get { return base.GetString(ArtFieldID); }
			set { this[ArtFieldID] = value; }
		}
		
		public DateTime? ReserviertAm
		{
			// ReserviertAm is the only nullable data column, and ReserviertAmValue reads it
			// through the non-nullable getter.
			get { return base.GetNullableDateTime(ReserviertAmFieldID); }
			set { this[ReserviertAmFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime ReserviertAmValue
		{
			get { return base.GetDateTime(ReserviertAmFieldID); }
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
			get { return typeof(TempUICacheItem); }
		}

		public static TempUICacheItem Create(IEntityAdapter adapter, short mandant, string wert, string art)
		{
			// Builds the entry from the three values and attaches the adapter without any fetch or
			// write.
			TempUICacheItem entityItem = new TempUICacheItem(mandant, wert, art);
			entityItem.Adapter = adapter;
			return entityItem;
		}

		public static TempUICacheItem Fetch(IEntityAdapter adapter, short mandant, string wert, string art)
		{
			return Fetch(adapter, mandant, wert, art, false);
		}

		public static TempUICacheItem Fetch(IEntityAdapter adapter, short mandant, string wert, string art, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// For example, Fetch(adapter, 1, "X", "Y") adds the clauses Mandant = 1, Wert = "X"
			// and Art = "Y".
			parameters.AddClauseParameter(TempUICacheItem.MandantFieldID, mandant);
			parameters.AddClauseParameter(TempUICacheItem.WertFieldID, wert);
			parameters.AddClauseParameter(TempUICacheItem.ArtFieldID, art);
			return Fetch(adapter, parameters);
		}

		public static TempUICacheItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempUICacheItem>(parameters);
		}
		
		public static bool Delete(IEntityAdapter adapter, short mandant, string wert, string art)
		{
			// Builds a detached entry without ReserviertAm or Timestamp and returns only the
			// IsSucceeded flag of TryDelete.
			var temp = new TempUICacheItem(mandant, wert, art);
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
