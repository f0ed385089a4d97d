/*
 * Maps one settings row, identified by sEinstellungsGUID, onto named fields kept in the EntityItem
 * base. Properties read those fields through typed getters and write them through the base
 * indexer. Most settings are nullable Int16 values. Each is paired with a read-only ...Value
 * property that reads the same field through the non-nullable getter and is hidden from data
 * binding and property browsers. Two settings are exposed as Boolean over Int16 storage. The
 * static Create, Fetch and Delete methods all start from the sEinstellungsGUID key, and the Fetch
 * overloads end in one adapter call.
 */
using System;
using System.ComponentModel;
using EK = Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class BilanzEinstellungenDetsItem : EntityItem 
	{
		#region Field-Identifiers

		/// <summary>
		/// Each FieldID constant is the key that the base getters and indexer use.
		/// sEinstellungsGUIDFieldID is also the clause parameter name in Fetch, so changing a value
		/// changes which stored field or filter is addressed.
		/// </summary>
		public const string sEinstellungsGUIDFieldID = "sEinstellungsGUID";
		public const string nEINBasisFieldID = "nEINBasis";
		public const string nEINUmsatzartFieldID = "nEINUmsatzart";
		public const string bEINUebStVZFieldID = "bEINUebStVZ";
		public const string bEINUebStNullUnterFieldID = "bEINUebStNullUnter";
		public const string bEINUnterDeckblattFieldID = "bEINUnterDeckblatt";
		public const string nEINZahlenformatFieldID = "nEINZahlenformat";
		public const string lEINUmrechungsfaktorFieldID = "lEINUmrechungsfaktor";
		public const string nEinDezimalenFieldID = "nEinDezimalen";
		public const string nKSTFilterFieldID = "nKSTFilter";
		public const string nKSTAuswahlAnzeigenFieldID = "nKSTAuswahlAnzeigen";
		public const string nKSTAusgabeFieldID = "nKSTAusgabe";
		public const string nXLDetailFieldID = "nXLDetail";
		public const string bXLDetBerVglZRFieldID = "bXLDetBerVglZR";
		public const string bXLDetBerVglZRDiffFieldID = "bXLDetBerVglZRDiff";
		public const string bXLDetBerVglZRProzFieldID = "bXLDetBerVglZRProz";
		public const string nS1SpaltenFormatFieldID = "nS1SpaltenFormat";
		public const string nEINAuswertungskreisFieldID = "nEINAuswertungskreis";
		public const string sEINAuswertungskreisFieldID = "sEINAuswertungskreis";
		public const string nKSTDarstellungFieldID = "nKSTDarstellung";
		public const string bXLDetBerWerteSaldierenFieldID = "bXLDetBerWerteSaldieren";
		public const string DruckDatumAnzeigenFieldID = "DruckDatumAnzeigen";
		public const string TimestampFieldID = "Timestamp";

		#endregion //Field-Identifiers
		#region Construction

		/// <summary>
		/// Leaves every field unset, the key included.
		/// </summary>
		public BilanzEinstellungenDetsItem() 
		{
		}

		/// <summary>
		/// Sets only the key, and every setting stays unset until assigned. Create and Delete build
		/// their items through this constructor.
		/// </summary>
		public BilanzEinstellungenDetsItem( System.String sEinstellungsGUID )
		{
			this.SEinstellungsGUID = sEinstellungsGUID;
		}

		/// <summary>
		/// Copy constructor that hands all copying of the source's state to base.Clone.
		/// </summary>
		public BilanzEinstellungenDetsItem( BilanzEinstellungenDetsItem source )
		{
			base.Clone( source );
		}

		#endregion //Construction
		#region Property Definitions

		/// <summary>
		/// The key is read through GetString, the non-nullable getter, unlike optional strings such
		/// as SEINAuswertungskreis.
		/// </summary>
		public System.String SEinstellungsGUID 
		{
			get { return base.GetString( sEinstellungsGUIDFieldID ); }
			set { base[sEinstellungsGUIDFieldID] = value; }
		}

		/// <summary>
		/// Read through GetNullableInt16 so the property can yield null. Assigning null boxes to a
		/// null reference and stores it through the indexer.
		/// </summary>
		public System.Int16? NEINBasis 
		{
			get { return base.GetNullableInt16( nEINBasisFieldID ); }
			set { base[nEINBasisFieldID] = value; }
		}

		/// <summary>
		/// Read-only view of the same field through GetInt16, hidden from binding and property
		/// grids. There is no setter, so writes go through NEINBasis.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int16 NEINBasisValue
		{
			get { return base.GetInt16( nEINBasisFieldID ); }
		}

		public System.Int16? NEINUmsatzart 
		{
			get { return base.GetNullableInt16( nEINUmsatzartFieldID ); }
			set { base[nEINUmsatzartFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int16 NEINUmsatzartValue
		{
			get { return base.GetInt16( nEINUmsatzartFieldID ); }
		}

		public System.Int16? BEINUebStVZ 
		{
			get { return base.GetNullableInt16( bEINUebStVZFieldID ); }
			set { base[bEINUebStVZFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int16 BEINUebStVZValue
		{
			get { return base.GetInt16( bEINUebStVZFieldID ); }
		}

		public System.Int16? BEINUebStNullUnter 
		{
			get { return base.GetNullableInt16( bEINUebStNullUnterFieldID ); }
			set { base[bEINUebStNullUnterFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int16 BEINUebStNullUnterValue
		{
			get { return base.GetInt16( bEINUebStNullUnterFieldID ); }
		}

		public System.Int16? BEINUnterDeckblatt 
		{
			get { return base.GetNullableInt16( bEINUnterDeckblattFieldID ); }
			set { base[bEINUnterDeckblattFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int16 BEINUnterDeckblattValue
		{
			get { return base.GetInt16( bEINUnterDeckblattFieldID ); }
		}

		/// <summary>
		/// Same pattern as NEINBasis: a nullable read and write property plus a hidden read-only
		/// ...Value companion over one field.
		/// </summary>
		public System.Int16? NEINZahlenformat 
		{
			get { return base.GetNullableInt16( nEINZahlenformatFieldID ); }
			set { base[nEINZahlenformatFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int16 NEINZahlenformatValue
		{
			get { return base.GetInt16( nEINZahlenformatFieldID ); }
		}

		/// <summary>
		/// Unlike the other settings this one is Decimal, with the same nullable and ...Value
		/// pairing.
		/// </summary>
		public System.Decimal? LEINUmrechungsfaktor 
		{
			get { return base.GetNullableDecimal( lEINUmrechungsfaktorFieldID ); }
			set { base[lEINUmrechungsfaktorFieldID] = value; }
		}

		/// <summary>
		/// Reads the Decimal field through the non-nullable GetDecimal and offers no setter.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Decimal LEINUmrechungsfaktorValue
		{
			get { return base.GetDecimal( lEINUmrechungsfaktorFieldID ); }
		}

		public System.Int16? NEinDezimalen 
		{
			get { return base.GetNullableInt16( nEinDezimalenFieldID ); }
			set { base[nEinDezimalenFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int16 NEinDezimalenValue
		{
			get { return base.GetInt16( nEinDezimalenFieldID ); }
		}

		public System.Int16? NKSTFilter 
		{
			get { return base.GetNullableInt16( nKSTFilterFieldID ); }
			set { base[nKSTFilterFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int16 NKSTFilterValue
		{
			get { return base.GetInt16( nKSTFilterFieldID ); }
		}

		public System.Int16? NKSTAuswahlAnzeigen 
		{
			get { return base.GetNullableInt16( nKSTAuswahlAnzeigenFieldID ); }
			set { base[nKSTAuswahlAnzeigenFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int16 NKSTAuswahlAnzeigenValue
		{
			get { return base.GetInt16( nKSTAuswahlAnzeigenFieldID ); }
		}

		public System.Int16? NKSTAusgabe 
		{
			get { return base.GetNullableInt16( nKSTAusgabeFieldID ); }
			set { base[nKSTAusgabeFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int16 NKSTAusgabeValue
		{
			get { return base.GetInt16( nKSTAusgabeFieldID ); }
		}

		/// <summary>
		/// The XL group that follows (NXLDetail and the BXLDetBerVglZR flags) is stored as nullable
		/// Int16, not Boolean, even where the name starts with b.
		/// </summary>
		public System.Int16? NXLDetail 
		{
			get { return base.GetNullableInt16( nXLDetailFieldID ); }
			set { base[nXLDetailFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int16 NXLDetailValue
		{
			get { return base.GetInt16( nXLDetailFieldID ); }
		}

		public System.Int16? BXLDetBerVglZR 
		{
			get { return base.GetNullableInt16( bXLDetBerVglZRFieldID ); }
			set { base[bXLDetBerVglZRFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int16 BXLDetBerVglZRValue
		{
			get { return base.GetInt16( bXLDetBerVglZRFieldID ); }
		}

		public System.Int16? BXLDetBerVglZRDiff 
		{
			get { return base.GetNullableInt16( bXLDetBerVglZRDiffFieldID ); }
			set { base[bXLDetBerVglZRDiffFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int16 BXLDetBerVglZRDiffValue
		{
			get { return base.GetInt16( bXLDetBerVglZRDiffFieldID ); }
		}

		public System.Int16? BXLDetBerVglZRProz 
		{
			get { return base.GetNullableInt16( bXLDetBerVglZRProzFieldID ); }
			set { base[bXLDetBerVglZRProzFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int16 BXLDetBerVglZRProzValue
		{
			get { return base.GetInt16( bXLDetBerVglZRProzFieldID ); }
		}

		public System.Int16? NS1SpaltenFormat 
		{
			get { return base.GetNullableInt16( nS1SpaltenFormatFieldID ); }
			set { base[nS1SpaltenFormatFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int16 NS1SpaltenFormatValue
		{
			get { return base.GetInt16( nS1SpaltenFormatFieldID ); }
		}

		public System.Int16? NEINAuswertungskreis 
		{
			get { return base.GetNullableInt16( nEINAuswertungskreisFieldID ); }
			set { base[nEINAuswertungskreisFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int16 NEINAuswertungskreisValue
		{
			get { return base.GetInt16( nEINAuswertungskreisFieldID ); }
		}

		/// <summary>
		/// The only optional string setting. It is read through GetNullableString, while
		/// SEINAuswertungskreisValue reads the same field through GetString.
		/// </summary>
		public System.String SEINAuswertungskreis 
		{
			get { return base.GetNullableString( sEINAuswertungskreisFieldID ); }
			set { base[sEINAuswertungskreisFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String SEINAuswertungskreisValue
		{
			get { return base.GetString( sEINAuswertungskreisFieldID ); }
		}

		public System.Int16? NKSTDarstellung 
		{
			get { return base.GetNullableInt16( nKSTDarstellungFieldID ); }
			set { base[nKSTDarstellungFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int16 NKSTDarstellungValue
		{
			get { return base.GetInt16( nKSTDarstellungFieldID ); }
		}

		/// <summary>
		/// Boolean over an Int16 field. The setter stores -1 for true and 0 for false, and the
		/// getter passes the stored Int16 through Convert.ToBoolean, so any nonzero value reads as
		/// true. Example: a stored 1 reads true, and writing true back stores -1.
		/// </summary>
		public System.Boolean BXLDetBerWerteSaldieren 
		{
			get { return System.Convert.ToBoolean( base.GetInt16( bXLDetBerWerteSaldierenFieldID ) ); }
			set 
			{
				// The cast to short keeps the boxed value an Int16, matching what GetInt16 reads
				// back.
				if ( value )
					base[bXLDetBerWerteSaldierenFieldID] = (short)-1;
				else
					base[bXLDetBerWerteSaldierenFieldID] = (short)0;
			}
		}

		/// <summary>
		/// Same -1/0 storage and Convert.ToBoolean read as BXLDetBerWerteSaldieren. This setting
		/// has no nullable form.
		/// </summary>
		public System.Boolean DruckDatumAnzeigen 
		{
			get { return System.Convert.ToBoolean( base.GetInt16( DruckDatumAnzeigenFieldID ) ); }
			set 
			{
				if ( value )
					base[DruckDatumAnzeigenFieldID] = (short)-1;
				else
					base[DruckDatumAnzeigenFieldID] = (short)0;
			}
		}

		/// <summary>
		/// Byte array field read through GetBytes and writable through the indexer. It is hidden
		/// from binding and property browsers.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Byte[] Timestamp
		{
			get { return base.GetBytes( TimestampFieldID ); }
			set { base[TimestampFieldID] = value; }
		}

		#endregion //Property Definitions

		/// <summary>
		/// Returns this item's own type.
		/// </summary>
		public override System.Type EntityType
		{
			get { return typeof(BilanzEinstellungenDetsItem); }
		}
		#region Static Create

		/// <summary>
		/// Builds an item with only the key set and attaches the adapter in the object initializer,
		/// which runs after the constructor. Nothing is loaded or stored here.
		/// </summary>
		public static BilanzEinstellungenDetsItem Create( IEntityAdapter adapter, System.String sEinstellungsGUID )
		{
			return new BilanzEinstellungenDetsItem( sEinstellungsGUID ){ Adapter = adapter };
		}

		#endregion //Static Create
		#region Static Fetch

		/// <summary>
		/// Defaults uncommittedSnapshot to false.
		/// </summary>
		public static BilanzEinstellungenDetsItem Fetch( IEntityAdapter adapter, System.String sEinstellungsGUID ) 
		{
			return Fetch( adapter, sEinstellungsGUID, false );
		}

		public static BilanzEinstellungenDetsItem Fetch( IEntityAdapter adapter, System.String sEinstellungsGUID, bool uncommittedSnapshot ) 
		{
			QueryParameterList arguments = new QueryParameterList();
			// The flag travels on the parameter list, and the adapter interprets it.
			arguments.UncommittedSnapshot = uncommittedSnapshot;

			// The key goes in under its FieldID constant, so the clause name and the field name
			// stay in step.
			arguments.AddClauseParameter( sEinstellungsGUIDFieldID, sEinstellungsGUID );
			return Fetch( adapter, arguments );
		}
		
		/// <summary>
		/// Every overload ends here, and callers with a prepared QueryParameterList can call it
		/// directly.
		/// </summary>
		public static BilanzEinstellungenDetsItem Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<EK.BilanzEinstellungenDetsItem>( parameters );
		}

		#endregion //Static Fetch
		#region Static Delete

		/// <summary>
		/// Builds a throwaway item that carries only the key and asks the adapter to delete it.
		/// Only IsSucceeded of the TryDelete result is returned, so any further details of the
		/// outcome do not reach the caller.
		/// </summary>
		public static bool Delete( IEntityAdapter adapter, System.String sEinstellungsGUID )
		{
			EK.BilanzEinstellungenDetsItem item = new BilanzEinstellungenDetsItem( sEinstellungsGUID );
			return adapter.TryDelete( item ).IsSucceeded;
		}
		
		#endregion //Static Delete
		#region UpdateConstrainedData

		/// <summary>
		/// Empty override, so passing a child entity here changes nothing on this item.
		/// </summary>
		protected override void UpdateConstrainedData( IEntityItem childEntity )
		{
		}

		#endregion //UpdateConstrainedData
	}
}
