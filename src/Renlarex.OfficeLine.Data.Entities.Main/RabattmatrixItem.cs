/*
 * Represents one cell of a discount matrix: the rate Rabattsatz for a pairing of article discount
 * group and customer discount group within a Mandant. Those three fields together form the key,
 * and the key constructor, Create, Fetch and Delete all take them in that same order. Values are
 * kept by field name through the EntityItem indexer. The static methods reach the store only
 * through an IEntityAdapter.
 */
using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.OfficeLine.Data.Entities.Main;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class RabattmatrixItem: EntityItem
	{
		#region constants

		public const string RabattgruppeArtikelFieldID = "RabattgruppeArtikel";
		public const string RabattgruppeKundeFieldID = "RabattgruppeKunde";
		public const string MandantFieldID = "Mandant";
		public const string RabattsatzFieldID = "Rabattsatz";
		public const string TimestampFieldID = "Timestamp";

		#endregion constants

		#region constructors

		public RabattmatrixItem(): base()
		{
		}

		public RabattmatrixItem(string rabattgruppeArtikel,string rabattgruppeKunde,short mandant): base()
		{
			RabattgruppeArtikel = rabattgruppeArtikel;
			RabattgruppeKunde = rabattgruppeKunde;
			Mandant = mandant;
		}

		/// <summary>
		/// No key field is reset after Clone, unlike the discount list copy, so the copy keeps the
		/// source's full three-part key.
		/// </summary>
		public RabattmatrixItem(RabattmatrixItem source): base()
		{
			Clone(source);
		}


		#endregion constructors

		#region fields

		public string RabattgruppeArtikel
		{
			get { return GetString(RabattgruppeArtikelFieldID); }
			set { this[RabattgruppeArtikelFieldID] = value; }
		}

		public string RabattgruppeKunde
		{
			get { return GetString(RabattgruppeKundeFieldID); }
			set { this[RabattgruppeKundeFieldID] = value; }
		}

		public short Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Rabattsatz is nullable; RabattsatzValue reads the same field through GetDecimal for
		/// callers that need a plain decimal.
		/// </summary>
		public decimal? Rabattsatz
		{
			get { return GetNullableDecimal(RabattsatzFieldID); }
			set { this[RabattsatzFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal RabattsatzValue
		{
			get { return GetDecimal(RabattsatzFieldID); }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}


		public override Type EntityType
		{
			get { return typeof(RabattmatrixItem); }
		}


		#endregion fields


		#region static create, retrieve and delete methods

		public static RabattmatrixItem Create(IEntityAdapter adapter, string rabattgruppeArtikel,string rabattgruppeKunde,short mandant)
		{
			// Only the three key fields and the adapter are set; Rabattsatz stays unassigned until
			// a caller sets it.
			RabattmatrixItem entity = new RabattmatrixItem(rabattgruppeArtikel,rabattgruppeKunde,mandant);
			entity.Adapter = adapter;
			return entity;
		}

		public static RabattmatrixItem Fetch(IEntityAdapter adapter, string rabattgruppeArtikel,string rabattgruppeKunde,short mandant)
		{
			return Fetch(adapter,rabattgruppeArtikel,rabattgruppeKunde,mandant,false);
		}

		public static RabattmatrixItem Fetch(IEntityAdapter adapter, string rabattgruppeArtikel,string rabattgruppeKunde,short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Clauses are added under the same field ID constants the properties use, so a key
			// lookup filters on all three columns at once.
			parameters.AddClauseParameter(RabattgruppeArtikelFieldID, rabattgruppeArtikel);
			parameters.AddClauseParameter(RabattgruppeKundeFieldID, rabattgruppeKunde);
			parameters.AddClauseParameter(MandantFieldID, mandant);

			return Fetch(adapter,parameters);
		}
		
		public static RabattmatrixItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{			
			return adapter.Fetch<RabattmatrixItem>(@parameters);
		}

		public static bool Delete(IEntityAdapter adapter, string rabattgruppeArtikel,string rabattgruppeKunde,short mandant)
		{
			// The entity built here carries only the key, which is all that TryDelete receives;
			// the result is reduced to IsSucceeded.
			RabattmatrixItem entity = new RabattmatrixItem(rabattgruppeArtikel,rabattgruppeKunde,mandant);
			var result = adapter.TryDelete(entity);
			return result.IsSucceeded;
		}

		#endregion

		#region constraints

		/// <summary>
		/// Does nothing, since this item has no child sets whose key fields would need to follow
		/// it.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion constraints
	}


}
