/*
 * Stores one row of quantity per article, variant and storage place: the key is Artikelnummer,
 * AuspraegungID, Mandant and PlatzID, and MengeLager holds a decimal quantity. Every value lives
 * in the base EntityItem field store under one of the FieldID constants. The properties read
 * through typed getters and write through the base indexer. The static members give three entry
 * points: Create builds a keyed item bound to an adapter, the Fetch overloads narrow down to
 * adapter.Fetch, and Delete asks the adapter to remove a row by key. None of them keeps state of
 * its own beyond what the base holds.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary />
	[Serializable()]
	public class ArtikelVariantenLagerplatzItem : EntityItem
	{
		/// <summary />
		public const string ArtikelnummerFieldID = "Artikelnummer";
		/// <summary />
		public const string AuspraegungIDFieldID = "AuspraegungID";
		/// <summary />
		public const string PlatzIDFieldID = "PlatzID";
		/// <summary />
		public const string MandantFieldID = "Mandant";
		/// <summary />
		public const string MengeLagerFieldID = "MengeLager";
		/// <summary />
		public const string TimestampFieldID = "Timestamp";

		#region Construction
		/// <summary />
		public ArtikelVariantenLagerplatzItem() : base() { }

		/// <summary />
		public ArtikelVariantenLagerplatzItem(string artikelnummer, System.Int32 auspraegungID, System.Int16 mandant, System.Int32 platzID) : this()
		{
			// Only the four key fields are set here; MengeLager and Timestamp stay unset, which is
			// all that Create and Delete need from this constructor.
			this.Artikelnummer = artikelnummer;
			this.AuspraegungID = auspraegungID;
			this.Mandant = mandant;
			this.PlatzID = platzID;
		}

		/// <summary />
		public ArtikelVariantenLagerplatzItem(ArtikelVariantenLagerplatzItem source) : this() { base.Clone(source); }

		#endregion
		#region Custom Property Access
		/// <summary />
		public string Artikelnummer
		{
			// Each property uses its FieldID constant as the field name. The Fetch overloads use
			// the same constants as query clause names, so renaming a constant changes both
			// storage access and queries.
			get { return this.GetString(ArtikelnummerFieldID); }
			set { this[ArtikelnummerFieldID] = value; }
		}

		/// <summary />
		public System.Int32 AuspraegungID
		{
			get { return this.GetInt32(AuspraegungIDFieldID); }
			set { this[AuspraegungIDFieldID] = value; }
		}

		/// <summary />
		public System.Int32 PlatzID
		{
			get { return this.GetInt32(PlatzIDFieldID); }
			set { this[PlatzIDFieldID] = value; }
		}

		/// <summary />
		public System.Int16 Mandant
		{
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary />
		public System.Decimal MengeLager
		{
			get { return this.GetDecimal(MengeLagerFieldID); }
			set { this[MengeLagerFieldID] = value; }
		}

		/// <summary />
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public System.Byte[] Timestamp
		{
			// Timestamp is hidden from data binding and property grids by its attributes, but
			// stays readable and writable in code like the other fields.
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion
		#region Public Methods
		/// <summary />
		public override System.Type EntityType { get { return typeof(ArtikelVariantenLagerplatzItem); } }

		#endregion
		#region Static Methods and Properties

		/// <summary />
		public static ArtikelVariantenLagerplatzItem Create(IEntityAdapter adapter, string artikelnummer, System.Int32 auspraegungID, System.Int16 mandant, System.Int32 platzID)
		{
			// Create makes no database call. It only builds an item carrying the key and attaches
			// the adapter, so later operations on the item go through that adapter.
			ArtikelVariantenLagerplatzItem e = new ArtikelVariantenLagerplatzItem(artikelnummer, auspraegungID, mandant, platzID);
			e.Adapter = adapter;
			return e;
		}

		/// <summary />
		public static ArtikelVariantenLagerplatzItem Fetch(IEntityAdapter adapter, string artikelnummer, System.Int32 auspraegungID, System.Int16 mandant, System.Int32 platzID)
		{
			// This overload passes uncommittedSnapshot as false, so it reads committed data only.
			return ArtikelVariantenLagerplatzItem.Fetch(adapter, artikelnummer, auspraegungID, mandant, platzID, false);
		}

		/// <summary />
		public static ArtikelVariantenLagerplatzItem Fetch(IEntityAdapter adapter, string artikelnummer, System.Int32 auspraegungID, System.Int16 mandant, System.Int32 platzID, bool uncommittedSnapshot)
		{
			// All four key values are added as clause parameters under the same names the
			// properties use, so the query is constrained by the item's full key rather than a
			// part of it.
			QueryParameterList p = new QueryParameterList();
			p.UncommittedSnapshot = uncommittedSnapshot;
			p.AddClauseParameter(ArtikelnummerFieldID, artikelnummer);
			p.AddClauseParameter(AuspraegungIDFieldID, auspraegungID);
			p.AddClauseParameter(MandantFieldID, mandant);
			p.AddClauseParameter(PlatzIDFieldID, platzID);
			return ArtikelVariantenLagerplatzItem.Fetch(adapter, p);
		}

		/// <summary />
		public static ArtikelVariantenLagerplatzItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ArtikelVariantenLagerplatzItem>(parameters);
		}

		/// <summary />
		public static bool Delete(IEntityAdapter adapter, string artikelnummer, System.Int32 auspraegungID, System.Int16 mandant, System.Int32 platzID)
		{
			// No fetch happens before the delete. A new item holding only the key values is handed
			// to TryDelete, and the caller gets just the IsSucceeded flag of the result.
			ArtikelVariantenLagerplatzItem entity = new ArtikelVariantenLagerplatzItem(artikelnummer, auspraegungID, mandant, platzID);
			return adapter.TryDelete(entity).IsSucceeded;
		}
		#endregion

		/// <summary>Is called to update child entiteis which relate only to a subset of fields</summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity) { }
	}
}
