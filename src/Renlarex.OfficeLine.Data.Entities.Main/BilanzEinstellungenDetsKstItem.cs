/*
 * Entity for one row keyed by the pair sEinstellungsGUID and Konto, with an optional
 * Kontenbezeichnung and a Timestamp byte array, all kept in EntityItem fields. The two-key
 * constructor sets both keys, and Create, Fetch and Delete all build on that pair. The Fetch
 * overloads end in a single adapter call that passes both keys as clause parameters.
 */
using System;
using System.ComponentModel;
using EK = Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class BilanzEinstellungenDetsKstItem : EntityItem 
	{
		#region Field-Identifiers

		public const string sEinstellungsGUIDFieldID = "sEinstellungsGUID";
		public const string KontoFieldID = "Konto";
		public const string KontenbezeichnungFieldID = "Kontenbezeichnung";
		public const string TimestampFieldID = "Timestamp";

		#endregion //Field-Identifiers
		#region Construction

		public BilanzEinstellungenDetsKstItem() 
		{
		}

		/// <summary>
		/// Sets both key fields. Create and Delete rely on this constructor.
		/// </summary>
		public BilanzEinstellungenDetsKstItem( System.String sEinstellungsGUID, System.String konto )
		{
			this.SEinstellungsGUID = sEinstellungsGUID;
			this.Konto = konto;
		}

		/// <summary>
		/// Hands all copying of the source's state to base.Clone.
		/// </summary>
		public BilanzEinstellungenDetsKstItem( BilanzEinstellungenDetsKstItem source )
		{
			base.Clone( source );
		}

		#endregion //Construction
		#region Property Definitions

		public System.String SEinstellungsGUID 
		{
			get { return base.GetString( sEinstellungsGUIDFieldID ); }
			set { base[sEinstellungsGUIDFieldID] = value; }
		}

		public System.String Konto 
		{
			get { return base.GetString( KontoFieldID ); }
			set { base[KontoFieldID] = value; }
		}

		/// <summary>
		/// The only optional field, read through GetNullableString. KontenbezeichnungValue reads
		/// the same field through GetString and has no setter.
		/// </summary>
		public System.String Kontenbezeichnung 
		{
			get { return base.GetNullableString( KontenbezeichnungFieldID ); }
			set { base[KontenbezeichnungFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String KontenbezeichnungValue
		{
			get { return base.GetString( KontenbezeichnungFieldID ); }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Byte[] Timestamp
		{
			get { return base.GetBytes( TimestampFieldID ); }
			set { base[TimestampFieldID] = value; }
		}

		#endregion //Property Definitions

		public override System.Type EntityType
		{
			get { return typeof(BilanzEinstellungenDetsKstItem); }
		}
		#region Static Create

		/// <summary>
		/// Attaches the adapter after the constructor has set both keys. Nothing is loaded.
		/// </summary>
		public static BilanzEinstellungenDetsKstItem Create( IEntityAdapter adapter, System.String sEinstellungsGUID, System.String konto )
		{
			return new BilanzEinstellungenDetsKstItem( sEinstellungsGUID, konto ){ Adapter = adapter };
		}

		#endregion //Static Create
		#region Static Fetch

		public static BilanzEinstellungenDetsKstItem Fetch( IEntityAdapter adapter, System.String sEinstellungsGUID, System.String konto ) 
		{
			return Fetch( adapter, sEinstellungsGUID, konto, false );
		}

		/// <summary>
		/// Both keys are needed to identify one row, so both become clause parameters under their
		/// FieldID constants.
		/// </summary>
		public static BilanzEinstellungenDetsKstItem Fetch( IEntityAdapter adapter, System.String sEinstellungsGUID, System.String konto, bool uncommittedSnapshot ) 
		{
			QueryParameterList arguments = new QueryParameterList();
			arguments.UncommittedSnapshot = uncommittedSnapshot;

			arguments.AddClauseParameter( sEinstellungsGUIDFieldID, sEinstellungsGUID );
			arguments.AddClauseParameter( KontoFieldID, konto );
			return Fetch( adapter, arguments );
		}
		
		public static BilanzEinstellungenDetsKstItem Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<EK.BilanzEinstellungenDetsKstItem>( parameters );
		}

		#endregion //Static Fetch
		#region Static Delete

		/// <summary>
		/// Deletes through a throwaway item that carries only the two keys, and reports just
		/// IsSucceeded of the TryDelete result.
		/// </summary>
		public static bool Delete( IEntityAdapter adapter, System.String sEinstellungsGUID,  System.String konto )
		{
			EK.BilanzEinstellungenDetsKstItem item = new BilanzEinstellungenDetsKstItem( sEinstellungsGUID, konto );
			return adapter.TryDelete( item ).IsSucceeded;
		}
		
		#endregion //Static Delete
		#region UpdateConstrainedData

		/// <summary>
		/// Empty override, so child entities cause no changes here.
		/// </summary>
		protected override void UpdateConstrainedData( IEntityItem childEntity )
		{
		}

		#endregion //UpdateConstrainedData
	}
}
