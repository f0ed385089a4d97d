/*
 * Entity for one row keyed by the pair sEinstellungsGUID and MandantUndBezeichnung. Apart from the
 * keys it holds only a Timestamp byte array in its EntityItem fields. Create, Fetch and Delete all
 * work from the two key strings, and the Fetch overloads end in one adapter call with both keys as
 * clause parameters.
 */
using System;
using System.ComponentModel;
using EK = Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class BilanzEinstellungenDetsMandItem : EntityItem 
	{
		#region Field-Identifiers

		public const string sEinstellungsGUIDFieldID = "sEinstellungsGUID";
		public const string MandantUndBezeichnungFieldID = "MandantUndBezeichnung";
		public const string TimestampFieldID = "Timestamp";

		#endregion //Field-Identifiers
		#region Construction

		public BilanzEinstellungenDetsMandItem() 
		{
		}

		/// <summary>
		/// Sets both key fields. Create and Delete build their items through this constructor.
		/// </summary>
		public BilanzEinstellungenDetsMandItem( System.String sEinstellungsGUID, System.String mandantUndBezeichnung )
		{
			this.SEinstellungsGUID = sEinstellungsGUID;
			this.MandantUndBezeichnung = mandantUndBezeichnung;
		}

		/// <summary>
		/// Hands all copying of the source's state to base.Clone.
		/// </summary>
		public BilanzEinstellungenDetsMandItem( BilanzEinstellungenDetsMandItem source )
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

		/// <summary>
		/// Second key, read through the non-nullable GetString like SEinstellungsGUID.
		/// </summary>
		public System.String MandantUndBezeichnung 
		{
			get { return base.GetString( MandantUndBezeichnungFieldID ); }
			set { base[MandantUndBezeichnungFieldID] = value; }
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
			get { return typeof(BilanzEinstellungenDetsMandItem); }
		}
		#region Static Create

		/// <summary>
		/// Attaches the adapter after the constructor has set both keys. Nothing is loaded.
		/// </summary>
		public static BilanzEinstellungenDetsMandItem Create( IEntityAdapter adapter, System.String sEinstellungsGUID, System.String mandantUndBezeichnung )
		{
			return new BilanzEinstellungenDetsMandItem( sEinstellungsGUID, mandantUndBezeichnung ){ Adapter = adapter };
		}

		#endregion //Static Create
		#region Static Fetch

		public static BilanzEinstellungenDetsMandItem Fetch( IEntityAdapter adapter, System.String sEinstellungsGUID, System.String mandantUndBezeichnung ) 
		{
			return Fetch( adapter, sEinstellungsGUID, mandantUndBezeichnung, false );
		}

		/// <summary>
		/// Both keys are added under their FieldID constants. Leaving one out would no longer
		/// narrow the query to a single key pair.
		/// </summary>
		public static BilanzEinstellungenDetsMandItem Fetch( IEntityAdapter adapter, System.String sEinstellungsGUID, System.String mandantUndBezeichnung, bool uncommittedSnapshot ) 
		{
			QueryParameterList arguments = new QueryParameterList();
			arguments.UncommittedSnapshot = uncommittedSnapshot;

			arguments.AddClauseParameter( sEinstellungsGUIDFieldID, sEinstellungsGUID );
			arguments.AddClauseParameter( MandantUndBezeichnungFieldID, mandantUndBezeichnung );
			return Fetch( adapter, arguments );
		}
		
		public static BilanzEinstellungenDetsMandItem Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<EK.BilanzEinstellungenDetsMandItem>( parameters );
		}

		#endregion //Static Fetch
		#region Static Delete

		/// <summary>
		/// Deletes through a throwaway item that carries only the keys, and reports just
		/// IsSucceeded of the TryDelete result.
		/// </summary>
		public static bool Delete( IEntityAdapter adapter, System.String sEinstellungsGUID,  System.String mandantUndBezeichnung )
		{
			EK.BilanzEinstellungenDetsMandItem item = new BilanzEinstellungenDetsMandItem( sEinstellungsGUID, mandantUndBezeichnung );
			return adapter.TryDelete( item ).IsSucceeded;
		}
		
		#endregion //Static Delete
		#region UpdateConstrainedData

		/// <summary>
		/// Empty override, so child entities change nothing here.
		/// </summary>
		protected override void UpdateConstrainedData( IEntityItem childEntity )
		{
		}

		#endregion //UpdateConstrainedData
	}
}
