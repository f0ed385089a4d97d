/*
 * Entity for one row keyed by BilanzID together with Mandant, holding optional Bezeichnung, Saldo
 * and Definition values and a Timestamp byte array in EntityItem fields. Each optional field has a
 * nullable property and a hidden read-only ...Value companion that reads the same field through
 * the non-nullable getter. Create, Fetch and Delete all take the two key values, and the Fetch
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
	public class BilanzdefinitionItem : EntityItem 
	{
		#region Field-Identifiers

		public const string BilanzIDFieldID = "BilanzID";
		public const string MandantFieldID = "Mandant";
		public const string BezeichnungFieldID = "Bezeichnung";
		public const string SaldoFieldID = "Saldo";
		public const string DefinitionFieldID = "Definition";
		public const string TimestampFieldID = "Timestamp";

		#endregion //Field-Identifiers
		#region Construction

		public BilanzdefinitionItem() 
		{
		}

		/// <summary>
		/// Sets both key fields. Create and Delete build their items through this constructor.
		/// </summary>
		public BilanzdefinitionItem( System.String bilanzID, System.Int16 mandant )
		{
			this.BilanzID = bilanzID;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Hands all copying of the source's state to base.Clone.
		/// </summary>
		public BilanzdefinitionItem( BilanzdefinitionItem source )
		{
			base.Clone( source );
		}

		#endregion //Construction
		#region Property Definitions

		public System.String BilanzID 
		{
			get { return base.GetString( BilanzIDFieldID ); }
			set { base[BilanzIDFieldID] = value; }
		}

		/// <summary>
		/// Key field, read through the non-nullable GetInt16. It therefore has no nullable form or
		/// ...Value companion.
		/// </summary>
		public System.Int16 Mandant 
		{
			get { return base.GetInt16( MandantFieldID ); }
			set { base[MandantFieldID] = value; }
		}

		/// <summary>
		/// Optional string read through GetNullableString. BezeichnungValue reads the same field
		/// through GetString.
		/// </summary>
		public System.String Bezeichnung 
		{
			get { return base.GetNullableString( BezeichnungFieldID ); }
			set { base[BezeichnungFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String BezeichnungValue
		{
			get { return base.GetString( BezeichnungFieldID ); }
		}

		/// <summary>
		/// Nullable Int16 read through GetNullableInt16. Assigning null stores a null reference
		/// through the indexer.
		/// </summary>
		public System.Int16? Saldo 
		{
			get { return base.GetNullableInt16( SaldoFieldID ); }
			set { base[SaldoFieldID] = value; }
		}

		/// <summary>
		/// Read-only GetInt16 view of Saldo, hidden from binding. Writes go through Saldo.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int16 SaldoValue
		{
			get { return base.GetInt16( SaldoFieldID ); }
		}

		/// <summary>
		/// Optional string with the same nullable and ...Value pairing as Bezeichnung.
		/// </summary>
		public System.String Definition 
		{
			get { return base.GetNullableString( DefinitionFieldID ); }
			set { base[DefinitionFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String DefinitionValue
		{
			get { return base.GetString( DefinitionFieldID ); }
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
			get { return typeof(BilanzdefinitionItem); }
		}
		#region Static Create

		/// <summary>
		/// Attaches the adapter after the constructor has set both keys. Nothing is loaded or
		/// stored.
		/// </summary>
		public static BilanzdefinitionItem Create( IEntityAdapter adapter, System.String bilanzID,  System.Int16 mandant )
		{
			return new BilanzdefinitionItem( bilanzID, mandant ){ Adapter = adapter };
		}

		#endregion //Static Create
		#region Static Fetch

		public static BilanzdefinitionItem Fetch( IEntityAdapter adapter, System.String bilanzID, System.Int16 mandant ) 
		{
			return Fetch( adapter, bilanzID, mandant, false );
		}

		/// <summary>
		/// BilanzID and Mandant together identify one row, so both go in as clause parameters under
		/// their FieldID constants.
		/// </summary>
		public static BilanzdefinitionItem Fetch( IEntityAdapter adapter, System.String bilanzID, System.Int16 mandant, bool uncommittedSnapshot ) 
		{
			QueryParameterList arguments = new QueryParameterList();
			arguments.UncommittedSnapshot = uncommittedSnapshot;

			arguments.AddClauseParameter( BilanzIDFieldID, bilanzID );
			arguments.AddClauseParameter( MandantFieldID, mandant );
			return Fetch( adapter, arguments );
		}
		
		public static BilanzdefinitionItem Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<EK.BilanzdefinitionItem>( parameters );
		}

		#endregion //Static Fetch
		#region Static Delete

		/// <summary>
		/// Deletes through a throwaway item that carries only BilanzID and Mandant, and reports
		/// just IsSucceeded of the TryDelete result.
		/// </summary>
		public static bool Delete( IEntityAdapter adapter, System.String bilanzID,  System.Int16 mandant )
		{
			EK.BilanzdefinitionItem item = new BilanzdefinitionItem( bilanzID, mandant );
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
