/*
 * Maps one row of temporary structure data onto the EntityItem field store. Each property reads
 * through a typed getter and writes through the indexer under a string constant. The key has four
 * parts: ConnID, Mandant, BelID and BelPosID. The key constructor fills them, Create adds an
 * adapter, the key Fetch turns them into clause parameters for the list overload, and Delete
 * passes a key-only item to TryDelete.
 */
using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
		/// <summary>
		/// One row of the temporary production order structure of a connection (ConnID).
		/// </summary>
		[Serializable]
		public class TempPpsFaBelegeStrukturItem : EntityItem
		{
			/// <summary>
			/// The constant is spelled ConnID here but ConnId in TempPpsFaBelegeAGPositionenItem.
			/// Code that handles both classes must use each class's own constant rather than assume
			/// one spelling.
			/// </summary>
			public const string ConnIDFieldID = "ConnID";
			public const string MandantFieldID = "Mandant";
			public const string BelIDFieldID = "BelID";
			public const string BelPosIDFieldID = "BelPosID";
			public const string PositionFieldID = "Position";
			public const string PosIDFieldID = "PosID";
			public const string IndentFieldID = "Indent";
			public const string TextPositionFieldID = "TextPosition";
			public const string ZaehlerFieldID = "Zaehler";
			public const string VorPosIDFieldID = "VorPosID";
			public const string PositionExternAnzeigeFieldID = "PositionExternAnzeige";
			public const string TimestampFieldID = "Timestamp";

			/// <summary>
			///		Initializes a new TempPpsFaBelegeStrukturItem instance.
			/// </summary>
			public TempPpsFaBelegeStrukturItem()
			{
			}

			/// <summary>
			///		Initializes a new TempPpsFaBelegeStrukturItem instance with its key.
			/// </summary>
			public TempPpsFaBelegeStrukturItem(System.Int32 connID, System.Int16 mandant, System.Int32 belID, System.Int32 belPosID)
			{
				// The four key values are assigned through the properties, which stores them under
				// the same constants that Fetch and Delete use.
				this.ConnID = connID;
				this.Mandant = mandant;
				this.BelID = belID;
				this.BelPosID = belPosID;
			}

			/// <summary>
			/// ConnID, Mandant, BelID and BelPosID form the key and have non-nullable types.
			/// </summary>
			public System.Int32 ConnID
			{
				get { return this.GetInt32(ConnIDFieldID); }
				set { this[ConnIDFieldID] = value; }
			}
			public System.Int16 Mandant
			{
				get { return this.GetInt16(MandantFieldID); }
				set { this[MandantFieldID] = value; }
			}
			public System.Int32 BelID
			{
				get { return this.GetInt32(BelIDFieldID); }
				set { this[BelIDFieldID] = value; }
			}
			public System.Int32 BelPosID
			{
				get { return this.GetInt32(BelPosIDFieldID); }
				set { this[BelPosIDFieldID] = value; }
			}
			/// <summary>
			/// Every field after the four key fields has a nullable or string type, so each can be
			/// assigned null.
			/// </summary>
			public System.Nullable<System.Int16> Position
			{
				get { return this.GetNullableInt16(PositionFieldID); }
				set { this[PositionFieldID] = value; }
			}
			public System.Nullable<System.Int32> PosID
			{
				get { return this.GetNullableInt32(PosIDFieldID); }
				set { this[PosIDFieldID] = value; }
			}
			public System.Nullable<System.Int16> Indent
			{
				get { return this.GetNullableInt16(IndentFieldID); }
				set { this[IndentFieldID] = value; }
			}
			public System.String TextPosition
			{
				get { return this.GetNullableString(TextPositionFieldID); }
				set { this[TextPositionFieldID] = value; }
			}
			public System.Nullable<System.Int32> Zaehler
			{
				get { return this.GetNullableInt32(ZaehlerFieldID); }
				set { this[ZaehlerFieldID] = value; }
			}
			public System.Nullable<System.Int32> VorPosID
			{
				get { return this.GetNullableInt32(VorPosIDFieldID); }
				set { this[VorPosIDFieldID] = value; }
			}
			public System.String PositionExternAnzeige
			{
				get { return this.GetNullableString(PositionExternAnzeigeFieldID); }
				set { this[PositionExternAnzeigeFieldID] = value; }
			}
			/// <summary>
			/// Browsable(false) keeps this byte array out of designer property grids. It is still
			/// read and written by field key.
			/// </summary>
			[HiddenForDataBinding]
			[Browsable(false)]
			public System.Byte[] Timestamp
			{
				get { return this.GetBytes(TimestampFieldID); }
				set { this[TimestampFieldID] = value; }
			}

			public override Type EntityType
			{
				get { return typeof(TempPpsFaBelegeStrukturItem); }
			}

			/// <summary>
			/// Creates a <see cref="TempPpsFaBelegeStrukturItem"></see> with its key; it is not stored here.
			/// </summary>
			public static TempPpsFaBelegeStrukturItem Create(IEntityAdapter adapter, System.Int32 connID, System.Int16 mandant, System.Int32 belID, System.Int32 belPosID)
			{
				// Only the four key fields are set here. All other fields stay unassigned until a
				// caller sets them.
				TempPpsFaBelegeStrukturItem result = new TempPpsFaBelegeStrukturItem(connID, mandant, belID, belPosID);
				// Storing the caller's adapter in Adapter is the only step beyond construction.
				result.Adapter = adapter;
				return result;
			}

			#region Fetch
			/// <summary>
			/// Fetches the <see cref="TempPpsFaBelegeStrukturItem"></see> with the given key.
			/// </summary>
			public static TempPpsFaBelegeStrukturItem Fetch(IEntityAdapter adapter, System.Int32 connID, System.Int16 mandant, System.Int32 belID, System.Int32 belPosID, bool uncommittedSnapshot)
			{
				// The uncommittedSnapshot flag is carried on the same list as the key clauses.
				QueryParameterList queryParameters = new QueryParameterList();
				queryParameters.UncommittedSnapshot = uncommittedSnapshot;
				// The clauses are added in the order ConnID, Mandant, BelID, BelPosID, which
				// follows this constructor's arguments rather than the ConnId, BelAGPosID, Mandant
				// order of the operation-position item.
				queryParameters.AddClauseParameter(TempPpsFaBelegeStrukturItem.ConnIDFieldID, connID);
				queryParameters.AddClauseParameter(TempPpsFaBelegeStrukturItem.MandantFieldID, mandant);
				queryParameters.AddClauseParameter(TempPpsFaBelegeStrukturItem.BelIDFieldID, belID);
				queryParameters.AddClauseParameter(TempPpsFaBelegeStrukturItem.BelPosIDFieldID, belPosID);
				// Routes through the list overload so that adapter.Fetch is called in one place.
				return TempPpsFaBelegeStrukturItem.Fetch(adapter, queryParameters);
			}

			/// <summary>
			/// Fetches a <see cref="TempPpsFaBelegeStrukturItem"></see> using a specific <see cref="QueryParameterList"/>.
			/// </summary>
			public static TempPpsFaBelegeStrukturItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				// What comes back when no row matches is decided by the adapter.
				return adapter.Fetch<TempPpsFaBelegeStrukturItem>(parameters);
			}
			#endregion Fetch

			#region Delete
			/// <summary>
			/// Deletes the <see cref="TempPpsFaBelegeStrukturItem"></see> with the given key.
			/// </summary>
			/// <returns>true if the deletion was successful; otherwise false.</returns>
			public static bool Delete(IEntityAdapter adapter, System.Int32 connID, System.Int16 mandant, System.Int32 belID, System.Int32 belPosID)
			{
				// The item built here carries only the four key fields, and no fetch happens
				// before the delete.
				TempPpsFaBelegeStrukturItem tempItem = new TempPpsFaBelegeStrukturItem(connID, mandant, belID, belPosID);
				// Any other information on the TryDelete result is dropped, and a failed delete
				// reaches the caller as false.
				return adapter.TryDelete(tempItem).IsSucceeded;
			}
			#endregion Delete
		}
}
