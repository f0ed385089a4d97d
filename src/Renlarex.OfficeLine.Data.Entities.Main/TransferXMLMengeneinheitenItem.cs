/*
 * Holds one unit-of-measure mapping row keyed by the string OLCode and Mandant, with Bezeichnung,
 * CommonCode and CommonName as optional text. Its properties read and write named fields of the
 * base EntityItem. Create, the Fetch overloads and Delete all build on the two-part key in the
 * same way as the other entity items. The class declares no child sets.
 */
using System;
using System.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class TransferXMLMengeneinheitenItem : EntityItem
	{
		public const string OLCodeFieldID = "OLCode";
		public const string MandantFieldID = "Mandant";
		public const string BezeichnungFieldID = "Bezeichnung";
		public const string CommonCodeFieldID = "CommonCode";
		public const string CommonNameFieldID = "CommonName";
		public const string TimestampFieldID = "Timestamp";

		public TransferXMLMengeneinheitenItem()
		{
		}
		//
		public TransferXMLMengeneinheitenItem(string oLCode, short mandant)
		{
			// Sets only the two key fields; nothing here checks OLCode for null or empty.
			this.OLCode = oLCode;
			this.Mandant = mandant;
		}
		//
		public TransferXMLMengeneinheitenItem(TransferXMLMengeneinheitenItem source)
		{
			// Copies through the base Clone and keeps the key, unlike TransferXMLItem, which
			// resets SchemaID on copy.
			base.Clone(source);
		}
		//
		public string OLCode
		{
			// Read with GetString and has no Value twin, unlike the optional text fields below.
			get { return this.GetString(TransferXMLMengeneinheitenItem.OLCodeFieldID); }
			set { this[TransferXMLMengeneinheitenItem.OLCodeFieldID] = value; }
		}
		public short Mandant
		{
			get { return this.GetInt16(TransferXMLMengeneinheitenItem.MandantFieldID); }
			set { this[TransferXMLMengeneinheitenItem.MandantFieldID] = value; }
		}
		public string Bezeichnung
		{
			get { return this.GetNullableString(TransferXMLMengeneinheitenItem.BezeichnungFieldID); }
			set { this[TransferXMLMengeneinheitenItem.BezeichnungFieldID] = value; }
		}
		/// <summary>
		/// Get-only twin of Bezeichnung read through GetString, hidden from data binding and from
		/// property browsers.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public string BezeichnungValue
		{
			get { return this.GetString(TransferXMLMengeneinheitenItem.BezeichnungFieldID); }
		}
		public string CommonCode
		{
			get { return this.GetNullableString(TransferXMLMengeneinheitenItem.CommonCodeFieldID); }
			set { this[TransferXMLMengeneinheitenItem.CommonCodeFieldID] = value; }
		}
		[HiddenForDataBinding, Browsable(false)]
		public string CommonCodeValue
		{
			get { return this.GetString(TransferXMLMengeneinheitenItem.CommonCodeFieldID); }
		}
		public string CommonName
		{
			get { return this.GetNullableString(TransferXMLMengeneinheitenItem.CommonNameFieldID); }
			set { this[TransferXMLMengeneinheitenItem.CommonNameFieldID] = value; }
		}
		[HiddenForDataBinding, Browsable(false)]
		public string CommonNameValue
		{
			get { return this.GetString(TransferXMLMengeneinheitenItem.CommonNameFieldID); }
		}
		/// <summary>
		/// Byte array read with GetBytes, settable, and hidden from binding and browsers like the
		/// Value twins.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public Byte[] Timestamp
		{
			get { return this.GetBytes(TransferXMLMengeneinheitenItem.TimestampFieldID); }
			set { this[TransferXMLMengeneinheitenItem.TimestampFieldID] = value; }
		}
		//
		//************************************************************
		//DependingProperties
		//************************************************************
		//
		public override Type EntityType
		{
			get { return typeof(TransferXMLMengeneinheitenItem); }
		}
		//
		//**************************************************************
		// Create
		//**************************************************************
		//
		/// <summary>
		/// Creates a new instance of TransferXMLMengeneinheitenItem 
		/// This item is not yet saved to persistent storage.
		/// To save to persistent storage, call Save() on this instance.
		/// returns: a new instance with the given keys set.!!!
		/// </summary>
		public static TransferXMLMengeneinheitenItem Create(IEntityAdapter adapter, string oLCode, short mandant)
		{
			// Only OLCode and Mandant are set before the adapter is attached, so the item is new
			// and unsaved.
			TransferXMLMengeneinheitenItem item = new TransferXMLMengeneinheitenItem(oLCode, mandant);
			item.Adapter = adapter;
			return item;
		}
		//
		//***************************************************************
		//Fetch
		//***************************************************************
		//
		/// <summary>
		/// Fetches the TransferXMLMengeneinheitenItem with the key values 
		/// given as parameters.
		/// </summary>
		public static TransferXMLMengeneinheitenItem Fetch(IEntityAdapter adapter, string oLCode, short mandant)
		{
			return Fetch(adapter, oLCode, mandant, false);
		}
		//
		/// <summary>
		/// Fetches the TransferXMLMengeneinheitenItem with the key values 
		/// given as parameters.
		/// </summary>
		public static TransferXMLMengeneinheitenItem Fetch(IEntityAdapter adapter, string oLCode, short mandant, bool uncommittedSnapshot)
		{
			var p = new QueryParameterList();

			p.UncommittedSnapshot = uncommittedSnapshot;
			// The string key goes in as a clause parameter unchanged; any trimming or case
			// handling is left to the caller.
			p.AddClauseParameter(OLCodeFieldID, oLCode);
			p.AddClauseParameter(MandantFieldID, mandant);

			return Fetch(adapter, p);
		}
		//
		public static TransferXMLMengeneinheitenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TransferXMLMengeneinheitenItem>(parameters);
		}
		//
		//**********************************************************
		// Delete
		//**********************************************************
		//
		public static bool Delete(IEntityAdapter adapter, string oLCode, short mandant)
		{
			// Builds a key-only item and returns the IsSucceeded flag of TryDelete; a null adapter
			// throws NullReferenceException.
			TransferXMLMengeneinheitenItem item = new TransferXMLMengeneinheitenItem(oLCode, mandant);
			return adapter.TryDelete(item).IsSucceeded;
		}
		/// <summary>
		/// Empty because this entity declares no child sets whose keys would need copying.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
}
