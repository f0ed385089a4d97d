using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// A price list header with validity dates, currency code, gross and discount flags and a type;
	/// owns its price rows through RelatedPreislistenArtikel.
	/// </summary>
	[Serializable]
	public class PreislistenItem : EntityItem
	{
		public const string IDFieldID = "ID";
		public const string MandantFieldID = "Mandant";
		public const string BezeichnungFieldID = "Bezeichnung";
		public const string IstAktionFieldID = "IstAktion";
		public const string BasislisteFieldID = "Basisliste";
		public const string AktionslisteFieldID = "Aktionsliste";
		public const string GueltigVonFieldID = "GueltigVon";
		public const string GueltigBisFieldID = "GueltigBis";
		public const string IstBruttopreisFieldID = "IstBruttopreis";
		public const string IstRabattfaehigFieldID = "IstRabattfaehig";
		public const string MemoFieldID = "Memo";
		public const string WKzFieldID = "WKz";
		public const string DezimalstellenPreisFieldID = "DezimalstellenPreis";
		public const string ListentypFieldID = "Listentyp";
		public const string AktivFieldID = "Aktiv";
		public const string WSAktivFieldID = "WSAktiv";
		public const string WSIstGeaendertFieldID = "WSIstGeaendert";
		public const string WSGuidFieldID = "WSGuid";
		public const string TimestampFieldID = "Timestamp";

		public PreislistenItem()
		{
		}

		/// <summary>
		/// Mandant and ID together form the key used by Fetch, Delete and FindItem.
		/// </summary>
		public PreislistenItem(Int16 mandant, Int32 iD)
		{
			Mandant = mandant;
			ID = iD;
		}

		public PreislistenItem(PreislistenItem source)
		{
			// Cloning copies all fields, then ID is cleared to 0 so the copy is not stored over
			// the source list.
			Clone(source);
			ID = 0;
		}

		#region Properties

		public Int32 ID
		{
			get { return this.GetInt32(IDFieldID); }
			set { this[IDFieldID] = value; }
		}

		public Int16 Mandant
		{
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		public String Bezeichnung
		{
			get { return this.GetNullableString(BezeichnungFieldID); }
			set { this[BezeichnungFieldID] = value; }
		}

		/// <summary>
		/// The value of the Bezeichnung property.
		/// This should be used when binding a control to the value(DataBinding.GetAccessor)
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public String BezeichnungValue
		{
			get { return this.GetString(BezeichnungFieldID); }
		}

		public Boolean IstAktion
		{
			// Flags are kept as Int16; any non-zero value reads as true, e.g. both -1 and 1 give
			// true.
			get { return Convert.ToBoolean(this.GetInt16(IstAktionFieldID)); }
			// True is written as -1, not 1, matching the stored convention; other flag setters do
			// the same.
			set { if(value){ this[IstAktionFieldID] = (Int16)(-1); } else { this[IstAktionFieldID] = (Int16)0; } }
		}

		public Int32? Basisliste
		{
			get { return this.GetNullableInt32(BasislisteFieldID); }
			set { this[BasislisteFieldID] = value; }
		}

		/// <summary>
		/// The value of the Basisliste property.
		/// This should be used when binding a control to the value(DataBinding.GetAccessor)
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int32 BasislisteValue
		{
			get { return this.GetInt32(BasislisteFieldID); }
		}

		public Int32? Aktionsliste
		{
			get { return this.GetNullableInt32(AktionslisteFieldID); }
			set { this[AktionslisteFieldID] = value; }
		}

		/// <summary>
		/// The value of the Aktionsliste property.
		/// This should be used when binding a control to the value(DataBinding.GetAccessor)
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int32 AktionslisteValue
		{
			get { return this.GetInt32(AktionslisteFieldID); }
		}

		public DateTime? GueltigVon
		{
			get { return this.GetNullableDateTime(GueltigVonFieldID); }
			set { this[GueltigVonFieldID] = value; }
		}

		/// <summary>
		/// The value of the GueltigVon property.
		/// This should be used when binding a control to the value(DataBinding.GetAccessor)
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public DateTime GueltigVonValue
		{
			get { return this.GetDateTime(GueltigVonFieldID); }
		}

		public DateTime? GueltigBis
		{
			get { return this.GetNullableDateTime(GueltigBisFieldID); }
			set { this[GueltigBisFieldID] = value; }
		}

		/// <summary>
		/// The value of the GueltigBis property.
		/// This should be used when binding a control to the value(DataBinding.GetAccessor)
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public DateTime GueltigBisValue
		{
			get { return this.GetDateTime(GueltigBisFieldID); }
		}

		public Boolean IstBruttopreis
		{
			get { return Convert.ToBoolean(this.GetInt16(IstBruttopreisFieldID)); }
			set { if(value){ this[IstBruttopreisFieldID] = (Int16)(-1); } else { this[IstBruttopreisFieldID] = (Int16)0; } }
		}

		public Boolean IstRabattfaehig
		{
			get { return Convert.ToBoolean(this.GetInt16(IstRabattfaehigFieldID)); }
			set { if(value){ this[IstRabattfaehigFieldID] = (Int16)(-1); } else { this[IstRabattfaehigFieldID] = (Int16)0; } }
		}

		public String Memo
		{
			get { return this.GetNullableString(MemoFieldID); }
			set { this[MemoFieldID] = value; }
		}

		/// <summary>
		/// The value of the Memo property.
		/// This should be used when binding a control to the value(DataBinding.GetAccessor)
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public String MemoValue
		{
			get { return this.GetString(MemoFieldID); }
		}

		public String WKz
		{
			get { return this.GetNullableString(WKzFieldID); }
			set { this[WKzFieldID] = value; }
		}

		/// <summary>
		/// The value of the WKz property.
		/// This should be used when binding a control to the value(DataBinding.GetAccessor)
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public String WKzValue
		{
			get { return this.GetString(WKzFieldID); }
		}

		public Int16? DezimalstellenPreis
		{
			get { return this.GetNullableInt16(DezimalstellenPreisFieldID); }
			set { this[DezimalstellenPreisFieldID] = value; }
		}

		/// <summary>
		/// The value of the DezimalstellenPreis property.
		/// This should be used when binding a control to the value(DataBinding.GetAccessor)
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int16 DezimalstellenPreisValue
		{
			get { return this.GetInt16(DezimalstellenPreisFieldID); }
		}

		public Int16? Listentyp
		{
			get { return this.GetNullableInt16(ListentypFieldID); }
			set { this[ListentypFieldID] = value; }
		}

		/// <summary>
		/// The value of the Listentyp property.
		/// This should be used when binding a control to the value(DataBinding.GetAccessor)
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int16 ListentypValue
		{
			get { return this.GetInt16(ListentypFieldID); }
		}

		public Boolean Aktiv
		{
			get { return Convert.ToBoolean(this.GetInt16(AktivFieldID)); }
			set { if(value){ this[AktivFieldID] = (Int16)(-1); } else { this[AktivFieldID] = (Int16)0; } }
		}

		public Boolean WSAktiv
		{
			get { return Convert.ToBoolean(this.GetInt16(WSAktivFieldID)); }
			set { if(value){ this[WSAktivFieldID] = (Int16)(-1); } else { this[WSAktivFieldID] = (Int16)0; } }
		}

		public Boolean WSIstGeaendert
		{
			get { return Convert.ToBoolean(this.GetInt16(WSIstGeaendertFieldID)); }
			set { if(value){ this[WSIstGeaendertFieldID] = (Int16)(-1); } else { this[WSIstGeaendertFieldID] = (Int16)0; } }
		}

		public String WSGuid
		{
			get { return this.GetNullableString(WSGuidFieldID); }
			set { this[WSGuidFieldID] = value; }
		}

		/// <summary>
		/// The value of the WSGuid property.
		/// This should be used when binding a control to the value(DataBinding.GetAccessor)
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public String WSGuidValue
		{
			get { return this.GetString(WSGuidFieldID); }
		}


		/// <summary>
		/// The value of the Timestamp property.
		/// This should be used when binding a control to the value(DataBinding.GetAccessor)
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Byte[] Timestamp
		{
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion

		/// <summary>
		/// The type of this entity
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(PreislistenItem); }
		}

		#region Contained data

		/// <summary>
		/// Meta data type PreislistenArtikelItem
		/// </summary>
		[TypeContained(typeof(PreislistenArtikelItem))]
		public PreislistenArtikelSet RelatedPreislistenArtikel
		{
			get
			{
				// The child set is cached in the container under this key, so the store is read
				// only on first access per item.
				PreislistenArtikelSet set = (PreislistenArtikelSet)Container.GetChild("RelatedPreislistenArtikel");
				if (set == null)
				{
					// For a new list this is an empty set; otherwise rows are fetched by Mandant
					// and ID without the uncommitted snapshot.
					set = GetRelatedPreislistenArtikel();
					// Parent is set before caching so rows added later can be constrained by this
					// list.
					set.Parent = this;
					Container.AddChild("RelatedPreislistenArtikel", set);
				}
				return set;
			}
		}

		#endregion Contained data

		/// <summary>
		/// Create an "empty" PreislistenItem related to the specified adapter.
		/// </summary>
		/// <param name="adapter">IEntityAdapter instance.</param>
		/// <param name="mandant">Mandant.</param>
		/// <param name="iD">ID.</param>
		public static PreislistenItem Create(IEntityAdapter adapter, System.Int16 mandant, System.Int32 iD)
		{
			return new PreislistenItem(mandant, iD) { Adapter = adapter };
		}

		/// <summary>
		/// Fetch the PreislistenItem with the specified ID.
		/// </summary>
		/// <param name="adapter">IEntityAdapter instance.</param>
		/// <param name="mandant">Mandant.</param>
		/// <param name="iD">ID.</param>
		public static PreislistenItem Fetch(IEntityAdapter adapter, System.Int16 mandant, System.Int32 iD)
		{
			return Fetch(adapter, mandant, iD, false);
		}

		/// <summary>
		/// Fetch the PreislistenItem with the specified ID.
		/// </summary>
		/// <param name="adapter">IEntityAdapter instance.</param>
		/// <param name="mandant">Mandant.</param>
		/// <param name="iD">ID.</param>
		/// <param name="uncommittedSnapshot">Flag that indicates if the snapshot read level is uncommitted.</param>
		public static PreislistenItem Fetch(IEntityAdapter adapter, System.Int16 mandant, System.Int32 iD, bool uncommittedSnapshot)
		{
			QueryParameterList qp = new QueryParameterList();
			qp.UncommittedSnapshot = uncommittedSnapshot;
			qp.AddClauseParameter(PreislistenItem.MandantFieldID, mandant);
			qp.AddClauseParameter(PreislistenItem.IDFieldID, iD);

			return Fetch(adapter, qp);
		}

		/// <summary>
		/// Fetch PreislistenItem with parameters.
		/// </summary>
		/// <param name="adapter">IEntityAdapter instance.</param>
		/// <param name="parameters">Parameter list.</param>
		/// <remarks>
		/// Use QueryParameterList:AddClauseParameter to set query parameters
		/// </remarks>
		/// <example>
		/// <b>C#</b>
		/// <code>
		/// QueryParameterList tmpList = new QueryParameterList();
		/// tmpList.AddClauseParameter("Mandant", 2);
		/// PreislistenItem tmpItem = PreislistenItem.Fetch(adapter, tmpList);
		/// </code>
		/// 
		/// </example>
		public static PreislistenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PreislistenItem>(parameters);
		}

		/// <summary>
		/// Deletes or plans the deletion for the PreislistenItem with the specified ID.
		/// </summary>
		/// <param name="adapter">IEntityAdapter instance.</param>
		/// <param name="mandant">Mandant.</param>
		/// <param name="iD">ID.</param>
		/// <returns>A boolean indicating the success of the operation</returns>
		public static bool Delete(IEntityAdapter adapter, System.Int16 mandant, System.Int32 iD)
		{
			var entity = new PreislistenItem(mandant, iD);

			return adapter.TryDelete(entity).IsSucceeded;
		}

		/// <summary>
		/// A new list cannot have stored rows yet, so no query is issued; note the key used is the
		/// current ID, which may still be 0 after copying.
		/// </summary>
		public PreislistenArtikelSet GetRelatedPreislistenArtikel()
		{
			if (State == EntityDataState.New)
				return new PreislistenArtikelSet();

			return PreislistenArtikelSet.FetchByPreislisten(Adapter, this.Mandant,this.ID, false);
		}

		#region UpdateConstrained

		/// <summary>
		/// <para>Updates the data constraint on related items.</para>
		/// </summary>
		/// <param name="childEntity">A child entity that satisfies the constraints</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			{
				// Only price rows get the list's keys; other child types are ignored.
				PreislistenArtikelItem tmpItem = childEntity as PreislistenArtikelItem;
				if (tmpItem != null)
				{
					// Keys are copied at this moment, so changing Mandant or ID later does not
					// update rows already constrained.
					tmpItem.Mandant = this.Mandant;
					tmpItem.ListeID = this.ID;
					return;
				}
			}


		}


		#endregion
	}
}
