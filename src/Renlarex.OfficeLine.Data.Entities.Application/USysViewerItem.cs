/*
 * Represents one viewer record keyed by three fields together: view, page and index. Values live
 * in named fields reached through the base entity's indexer and typed getters, and nullable
 * columns also get a hidden reader that uses the non-nullable getter. Static members create an
 * adapter-bound item, fetch one by adding a clause for each key field, or delete one by handing a
 * key-only item to the adapter.
 */
namespace Renlarex.OfficeLine.Data.Entities.Application
{
	using System;
	using System.Text;
	using Renlarex.OfficeLine.Data.Entities.Application.DataFactories;
	using Renlarex.Core.ComponentModel;

	[Serializable]
	public class USysViewerItem : EntityItem
	{
		#region Field Id Constants

		/// <summary>
		/// The first three names form the composite key. They serve as indexer keys here and as
		/// clause names in Fetch, and USysViewerSet.FindItem repeats them as literals, so those
		/// strings must stay equal.
		/// </summary>
		public const string ViewFieldID = "View";
		public const string PageFieldID = "Page";
		public const string IndexFieldID = "Index";
		public const string CaptionFieldID = "Caption";
		public const string FunctionFieldID = "Function";
		public const string MultiselectFieldID = "Multiselect";
		public const string RequeryFieldID = "Requery";
		public const string CountryFieldID = "Country";
		public const string OptionFieldID = "Option";
		public const string USysSignatureFieldID = "USysSignature";
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#region Constructors

		public USysViewerItem()
		{
		}

		/// <summary>
		/// Sets all three key parts; Create and Delete rely on this constructor to carry the full
		/// key.
		/// </summary>
		public USysViewerItem(string view, string page, short index)
		{
			this.View = view;
			this.Page = page;
			this.Index = index;
		}

		public USysViewerItem(USysViewerItem source)
		{
			Clone(source);
		}

		#endregion

		#region Properties

		/// <summary>
		/// Key fields use GetString rather than GetNullableString and have no separate Value
		/// reader.
		/// </summary>
		public string View
		{
			get { return this.GetString(ViewFieldID); }
			set { this[ViewFieldID] = value;}
		}

		public string Page
		{
			get { return this.GetString(PageFieldID); }
			set { this[PageFieldID] = value;}
		}

		public short Index
		{
			get { return this.GetInt16(IndexFieldID); }
			set { this[IndexFieldID] = value;}
		}

		public string Caption
		{
			get { return this.GetNullableString(CaptionFieldID); }
			set { this[CaptionFieldID] = value;}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public string CaptionValue
		{
			get { return this.GetString(CaptionFieldID); }
		}

		public string Function
		{
			get { return this.GetNullableString(FunctionFieldID); }
			set { this[FunctionFieldID] = value;}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public string FunctionValue
		{
			get { return this.GetString(FunctionFieldID); }
		}

		/// <summary>
		/// Uses the same short encoding as Requery: true writes -1 and false writes 0, and reading
		/// treats any nonzero value as true, so a stored 2 reads as true.
		/// </summary>
		public bool Multiselect
		{
			get { return Convert.ToBoolean(this.GetInt16(MultiselectFieldID)); }
			set
			{
				if (value)
				{
					this[MultiselectFieldID] = (short)-1;
				}
				else
				{
					this[MultiselectFieldID] = (short)0;
				}
			}
		}

		public bool Requery
		{
			get { return Convert.ToBoolean(this.GetInt16(RequeryFieldID)); }
			set
			{
				if (value)
				{
					this[RequeryFieldID] = (short)-1;
				}
				else
				{
					this[RequeryFieldID] = (short)0;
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

		/// <summary>
		/// Unlike Country, this column is read as a 32-bit integer.
		/// </summary>
		public int? Option
		{
			get { return this.GetNullableInt32(OptionFieldID); }
			set { this[OptionFieldID] = value;}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public int OptionValue
		{
			get { return this.GetInt32(OptionFieldID); }
		}

		public string USysSignature
		{
			get { return this.GetNullableString(USysSignatureFieldID); }
			set { this[USysSignatureFieldID] = value;}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public string USysSignatureValue
		{
			get { return this.GetString(USysSignatureFieldID); }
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
			get { return typeof(USysViewerItem);	}
		}

		#endregion

		#region Methods

		public static USysViewerItem Create(IEntityAdapter adapter, string view, string page, short index)
		{
			USysViewerItem entity = new USysViewerItem(view, page, index);
			entity.Adapter = adapter;
			return entity;
		}

		public static USysViewerItem Fetch(IEntityAdapter adapter, string view, string page, short index)
		{
			return Fetch(adapter, view, page, index, false);
		}

		/// <summary>
		/// Sets the snapshot flag, then adds one clause per key part in the order view, page,
		/// index; the four-argument overload passes false for the flag.
		/// </summary>
		public static USysViewerItem Fetch(IEntityAdapter adapter, string view, string page, short index, bool uncommittedSnapshot)
		{
			Data.QueryParameterList parameters = new Data.QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ViewFieldID, view);
			parameters.AddClauseParameter(PageFieldID, page);
			parameters.AddClauseParameter(IndexFieldID, index);
			return Fetch(adapter, parameters);
		}

		public static USysViewerItem Fetch(IEntityAdapter adapter, Data.QueryParameterList parameters)
		{
			return adapter.Fetch<USysViewerItem>(parameters);
		}

		/// <summary>
		/// The item built here carries only the key and no adapter; the adapter passed in performs
		/// the delete, and only its IsSucceeded flag comes back.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, string view, string page, short index)
		{
			USysViewerItem item = new USysViewerItem(view, page, index);
			return adapter.TryDelete(item).IsSucceeded;
		}

		/// <summary>
		/// Empty override, so no dependent data is changed for a child entity.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{

		}

		#endregion
	}
}
