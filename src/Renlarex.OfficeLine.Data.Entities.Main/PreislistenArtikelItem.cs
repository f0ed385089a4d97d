using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// One price row of a list: a unit price for an article variant from a given quantity on, keyed
	/// by its own ID and tied to a list through Mandant and ListeID.
	/// </summary>
	[Serializable]
	public class PreislistenArtikelItem : EntityItem
	{
		/// <summary>
		/// Field names double as column keys for the indexer and as clause names in
		/// QueryParameterList, so renaming one changes both storage and queries.
		/// </summary>
		public const string MandantFieldID = "Mandant";
		public const string ListeIDFieldID = "ListeID";
		public const string ArtikelnummerFieldID = "Artikelnummer";
		public const string AuspraegungIDFieldID = "AuspraegungID";
		public const string AbMengeFieldID = "AbMenge";
		public const string EinzelpreisFieldID = "Einzelpreis";
		public const string IDFieldID = "ID";
		public const string TimestampFieldID = "Timestamp";

		public PreislistenArtikelItem()
		{
		}

		/// <summary>
		/// Copies every field including ID, so the copy still points at the same row; unlike the
		/// list copy constructor, ID is not reset here.
		/// </summary>
		public PreislistenArtikelItem(PreislistenArtikelItem source)
		{
			Clone(source);
		}

		#region Properties

		/// <summary>
		/// Nullable because a new row gets its tenant only when a parent list pushes its keys down
		/// in UpdateConstrainedData.
		/// </summary>
		public Int16? Mandant
		{
			get { return this.GetNullableInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// The value of the Mandant property.
		/// This should be used when binding a control to the value(DataBinding.GetAccessor)
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int16 MandantValue
		{
			// Non-nullable reader for binding; GetInt16 decides what comes back when the field is
			// null, not this property.
			get { return this.GetInt16(MandantFieldID); }
		}

		public Int32? ListeID
		{
			get { return this.GetNullableInt32(ListeIDFieldID); }
			set { this[ListeIDFieldID] = value; }
		}

		/// <summary>
		/// The value of the ListeID property.
		/// This should be used when binding a control to the value(DataBinding.GetAccessor)
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int32 ListeIDValue
		{
			get { return this.GetInt32(ListeIDFieldID); }
		}

		public String Artikelnummer
		{
			get { return this.GetNullableString(ArtikelnummerFieldID); }
			set { this[ArtikelnummerFieldID] = value; }
		}

		/// <summary>
		/// The value of the Artikelnummer property.
		/// This should be used when binding a control to the value(DataBinding.GetAccessor)
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public String ArtikelnummerValue
		{
			get { return this.GetString(ArtikelnummerFieldID); }
		}

		public Int32? AuspraegungID
		{
			get { return this.GetNullableInt32(AuspraegungIDFieldID); }
			set { this[AuspraegungIDFieldID] = value; }
		}

		/// <summary>
		/// The value of the AuspraegungID property.
		/// This should be used when binding a control to the value(DataBinding.GetAccessor)
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int32 AuspraegungIDValue
		{
			get { return this.GetInt32(AuspraegungIDFieldID); }
		}

		/// <summary>
		/// Quantity from which this price applies, so one article variant can carry several rows
		/// with rising thresholds.
		/// </summary>
		public Decimal? AbMenge
		{
			get { return this.GetNullableDecimal(AbMengeFieldID); }
			set { this[AbMengeFieldID] = value; }
		}

		/// <summary>
		/// The value of the AbMenge property.
		/// This should be used when binding a control to the value(DataBinding.GetAccessor)
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Decimal AbMengeValue
		{
			get { return this.GetDecimal(AbMengeFieldID); }
		}

		public Decimal? Einzelpreis
		{
			get { return this.GetNullableDecimal(EinzelpreisFieldID); }
			set { this[EinzelpreisFieldID] = value; }
		}

		/// <summary>
		/// The value of the Einzelpreis property.
		/// This should be used when binding a control to the value(DataBinding.GetAccessor)
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Decimal EinzelpreisValue
		{
			get { return this.GetDecimal(EinzelpreisFieldID); }
		}

		/// <summary>
		/// Sole key of a price row: Fetch and Delete by ID filter on nothing else, not even
		/// Mandant.
		/// </summary>
		public Int32 ID
		{
			get { return this.GetInt32(IDFieldID); }
			set { this[IDFieldID] = value; }
		}


		/// <summary>
		/// The value of the Timestamp property.
		/// This should be used when binding a control to the value(DataBinding.GetAccessor)
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Byte[] Timestamp
		{
			// Row version bytes kept with the entity; it has no nullable twin and is set only
			// through this property.
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion

		/// <summary>
		/// The type of this entity
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(PreislistenArtikelItem); }
		}

		/// <summary>
		/// Create an "empty" PreislistenArtikelItem related to the specified adapter.
		/// </summary>
		/// <param name="adapter">IEntityAdapter instance.</param>
		public static PreislistenArtikelItem Create(IEntityAdapter adapter)
		{
			// Only the adapter is set; keys stay empty until the item is added under a list or set
			// by the caller.
			return new PreislistenArtikelItem { Adapter = adapter };
		}

		/// <summary>
		/// Fetch the PreislistenArtikelItem with the specified ID.
		/// </summary>
		/// <param name="adapter">IEntityAdapter instance.</param>
		/// <param name="iD">ID.</param>
		public static PreislistenArtikelItem Fetch(IEntityAdapter adapter, System.Int32 iD)
		{
			return Fetch(adapter, iD, false);
		}

		/// <summary>
		/// Fetch the PreislistenArtikelItem with the specified ID.
		/// </summary>
		/// <param name="adapter">IEntityAdapter instance.</param>
		/// <param name="iD">ID.</param>
		/// <param name="uncommittedSnapshot">Flag that indicates if the snapshot read level is uncommitted.</param>
		public static PreislistenArtikelItem Fetch(IEntityAdapter adapter, System.Int32 iD, bool uncommittedSnapshot)
		{
			// The ID alone is the clause, so the fetch crosses tenants by design of the key.
			QueryParameterList qp = new QueryParameterList();
			qp.UncommittedSnapshot = uncommittedSnapshot;
			qp.AddClauseParameter(PreislistenArtikelItem.IDFieldID, iD);

			return Fetch(adapter, qp);
		}

		/// <summary>
		/// Fetch PreislistenArtikelItem with parameters.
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
		/// PreislistenArtikelItem tmpItem = PreislistenArtikelItem.Fetch(adapter, tmpList);
		/// </code>
		/// 
		/// </example>
		public static PreislistenArtikelItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PreislistenArtikelItem>(parameters);
		}

		/// <summary>
		/// Deletes or plans the deletion for the PreislistenArtikelItem with the specified ID.
		/// </summary>
		/// <param name="adapter">IEntityAdapter instance.</param>
		/// <param name="iD">ID.</param>
		/// <returns>A boolean indicating the success of the operation</returns>
		public static bool Delete(IEntityAdapter adapter, System.Int32 iD)
		{
			// A bare item holding only the ID is enough for the adapter to target the row; no
			// other field is loaded or checked.
			var entity = new PreislistenArtikelItem();
			entity.ID = iD;

			// Failure is reported as false rather than thrown, so callers must check the result.
			return adapter.TryDelete(entity).IsSucceeded;
		}

		#region UpdateConstrained

		/// <summary>
		/// <para>Updates the data constraint on related items.</para>
		/// </summary>
		/// <param name="childEntity">A child entity that satisfies the constraints</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}


		#endregion
	}
}
