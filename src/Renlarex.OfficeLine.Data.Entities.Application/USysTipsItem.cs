/*
 * Represents one tip record, keyed by an integer ID, as named fields read and written through the
 * base entity's indexer and typed getters. Static members build an item bound to an adapter, load
 * one by ID through a query parameter list, or delete one by sending a key-only item to the
 * adapter. Boolean columns are stored as 16-bit numbers, and each nullable column also has a
 * hidden non-nullable reader.
 */
namespace Renlarex.OfficeLine.Data.Entities.Application
{
	using System;
	using System.Text;
	using Renlarex.OfficeLine.Data.Entities.Application.DataFactories;
	using Renlarex.Core.ComponentModel;

	[Serializable]
	public class USysTipsItem : EntityItem
	{
		#region Field Id Constants

		/// <summary>
		/// Each name is the indexer key for its field; IDFieldID is also the clause name used in
		/// Fetch.
		/// </summary>
		public const string IDFieldID = "ID";
		public const string TitleFieldID = "Title";
		public const string TipFieldID = "Tip";
		public const string SourceFieldID = "Source";
		public const string UsabilityFieldID = "Usability";
		public const string CountryFieldID = "Country";
		public const string AuthorFieldID = "Author";
		public const string OptionFieldID = "Option";
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#region Constructors

		public USysTipsItem()
		{
		}

		public USysTipsItem(int iD)
		{
			this.ID = iD;
		}

		public USysTipsItem(USysTipsItem source)
		{
			Clone(source);
		}

		#endregion

		#region Properties

		public int ID
		{
			get { return this.GetInt32(IDFieldID); }
			set { this[IDFieldID] = value;}
		}

		public string Title
		{
			get { return this.GetNullableString(TitleFieldID); }
			set { this[TitleFieldID] = value;}
		}

		/// <summary>
		/// Hidden from designers and data binding; reads the same field through GetString instead
		/// of GetNullableString.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public string TitleValue
		{
			get { return this.GetString(TitleFieldID); }
		}

		public string Tip
		{
			get { return this.GetNullableString(TipFieldID); }
			set { this[TipFieldID] = value;}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public string TipValue
		{
			get { return this.GetString(TipFieldID); }
		}

		public string Source
		{
			get { return this.GetNullableString(SourceFieldID); }
			set { this[SourceFieldID] = value;}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public string SourceValue
		{
			get { return this.GetString(SourceFieldID); }
		}

		/// <summary>
		/// Stored as a short: true is written as -1 and false as 0, while the getter treats any
		/// nonzero value as true, so a stored 1 reads as true and is written back as -1.
		/// </summary>
		public bool Usability
		{
			get { return Convert.ToBoolean(this.GetInt16(UsabilityFieldID)); }
			set
			{
				if (value)
				{
					this[UsabilityFieldID] = (short)-1;
				}
				else
				{
					this[UsabilityFieldID] = (short)0;
				}
			}
		}

		public short? Country
		{
			get { return this.GetNullableInt16(CountryFieldID); }
			set { this[CountryFieldID] = value;}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public short CountryValue
		{
			get { return this.GetInt16(CountryFieldID); }
		}

		public string Author
		{
			get { return this.GetNullableString(AuthorFieldID); }
			set { this[AuthorFieldID] = value;}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public string AuthorValue
		{
			get { return this.GetString(AuthorFieldID); }
		}

		public short? Option
		{
			get { return this.GetNullableInt16(OptionFieldID); }
			set { this[OptionFieldID] = value;}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public short OptionValue
		{
			get { return this.GetInt16(OptionFieldID); }
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public byte[] Timestamp
		{
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value;}
		}



		public override Type EntityType
		{
			get { return typeof(USysTipsItem);	}
		}

		#endregion

		#region Methods

		/// <summary>
		/// Sets only the key and the adapter; nothing is loaded or saved here.
		/// </summary>
		public static USysTipsItem Create(IEntityAdapter adapter, int iD)
		{
			USysTipsItem entity = new USysTipsItem(iD);
			entity.Adapter = adapter;
			return entity;
		}

		public static USysTipsItem Fetch(IEntityAdapter adapter, int iD)
		{
			return Fetch(adapter, iD, false);
		}

		/// <summary>
		/// Builds a parameter list holding the snapshot flag and one clause on ID, then hands it to
		/// the parameter overload that every Fetch path ends in; the two-argument overload passes
		/// false for the flag.
		/// </summary>
		public static USysTipsItem Fetch(IEntityAdapter adapter, int iD, bool uncommittedSnapshot)
		{
			Data.QueryParameterList parameters = new Data.QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(IDFieldID, iD);
			return Fetch(adapter, parameters);
		}

		public static USysTipsItem Fetch(IEntityAdapter adapter, Data.QueryParameterList parameters)
		{
			return adapter.Fetch<USysTipsItem>(parameters);
		}

		/// <summary>
		/// Deletes by key alone: a new item with only ID set is passed to TryDelete, and only the
		/// result's IsSucceeded flag is returned.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int iD)
		{
			USysTipsItem item = new USysTipsItem(iD);
			return adapter.TryDelete(item).IsSucceeded;
		}

		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{

		}

		#endregion
	}
}
