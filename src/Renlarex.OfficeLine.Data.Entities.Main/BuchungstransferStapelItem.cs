/*
 * Maps one BuchungstransferStapel row to a typed object whose properties read and write a field
 * store keyed by the FieldID constants. Stapel and Mandant form the key: the key constructor,
 * Create, Fetch, Delete and the set's FindItem all take these two values. The Fetch overloads
 * build a QueryParameterList with those keys as clauses and pass it to the adapter, while Delete
 * sends a key-only instance to the adapter's TryDelete. Most optional columns come in pairs: a
 * nullable property for binding and a hidden ...Value property that reads through the non-nullable
 * getter.
 */
using System;
using System.Xml.Serialization;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region ItemBaseClasse Definition
	[Serializable]
	public class BuchungstransferStapelItem : EntityItem
	{
		#region Static field referance
 		/// <summary>
 		/// Each constant is both the key into the item's field store and the clause name used in
 		/// queries, so renaming one changes both.
 		/// </summary>
 		public const string StapelFieldID = "Stapel";
 		public const string MandantFieldID = "Mandant";
 		public const string PeriodeFieldID = "Periode";
 		public const string BenutzerFieldID = "Benutzer";
 		public const string BezeichnungFieldID = "Bezeichnung";
 		public const string JournalFieldID = "Journal";
 		public const string BuchungsdatumFieldID = "Buchungsdatum";
 		public const string ValidiertFieldID = "Validiert";
 		public const string SitzungstypFieldID = "Sitzungstyp";
 		public const string DatumFieldID = "Datum";
 		public const string ImportDateiNameFieldID = "ImportDateiName";
 		public const string TimestampFieldID = "Timestamp";
 		#endregion Static field referance

		/// <summary>
		/// This constructor is for Xml serializaation only; you should not use it for other purpose
		/// </summary>
		public BuchungstransferStapelItem()
		{
		}

		#region FormerNamedConstructor
		/// <summary>
		/// Sets only the two key fields; all other fields stay unset until they are assigned or
		/// loaded.
		/// </summary>
		public BuchungstransferStapelItem(int stapel, short mandant)
		{
			Stapel = stapel;
 			Mandant = mandant;
		}
		#endregion FormerNamedConstructor


		/// <summary>
		/// Constructs a new (non-new) entity object by copying the data in
		/// another entity object (thus don't use this for new items!!!)
		/// </summary>
		/// <param name="source">an entity object containing the values to copy</param>
		public BuchungstransferStapelItem(BuchungstransferStapelItem source)
		{
			// Clone copies the source fields first, and the reset of Stapel must come after it, or
			// the copy would keep the source's key.
			Clone(source);

		 	// Properties with non-generated keys like autoincremment
		 	Stapel = 0;
		}
 		#region Properties
 		public int Stapel
 		{
 			get{ return GetInt32(StapelFieldID); }
 			set{ this[StapelFieldID] = value; }
 		}
 		public short Mandant
 		{
 			get{ return GetInt16(MandantFieldID); }
 			set{ this[MandantFieldID] = value; }
 		}
 		public int? Periode
 		{
 			get{ return GetNullableInt32(PeriodeFieldID); }
 			set{ this[PeriodeFieldID] = value; }
 		}

 		/// <summary>
 		/// Hidden from data binding and browsing; reads Periode through the non-nullable getter
 		/// rather than as int?.
 		/// </summary>
 		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int PeriodeValue => GetInt32(PeriodeFieldID);

		public string Benutzer
 		{
 			get{ return GetNullableString(BenutzerFieldID); }
 			set{ this[BenutzerFieldID] = value; }
 		}

 		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string BenutzerValue => GetString(BenutzerFieldID);

		public string Bezeichnung
 		{
 			get{ return GetNullableString(BezeichnungFieldID); }
 			set{ this[BezeichnungFieldID] = value; }
 		}

 		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string BezeichnungValue => GetString(BezeichnungFieldID);

		public short? Journal
 		{
 			get{ return GetNullableInt16(JournalFieldID); }
 			set{ this[JournalFieldID] = value; }
 		}

 		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short JournalValue => GetInt16(JournalFieldID);

		public DateTime? Buchungsdatum
 		{
 			get{ return GetNullableDateTime(BuchungsdatumFieldID); }
 			set{ this[BuchungsdatumFieldID] = value; }
 		}

 		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public DateTime BuchungsdatumValue => GetDateTime(BuchungsdatumFieldID);

		public bool Validiert
 		{
 			// The column is a short: setting true writes -1 and false writes 0, while reading uses
 			// Convert.ToBoolean, so any nonzero stored value, for example 1, also reads as true.
 			get{ return Convert.ToBoolean(GetInt16(ValidiertFieldID)); }
 			set{ if( value ) this[ValidiertFieldID] = (short) -1; else this[ValidiertFieldID] = (short) 0; }
 		}
 		public short? Sitzungstyp
 		{
 			get{ return GetNullableInt16(SitzungstypFieldID); }
 			set{ this[SitzungstypFieldID] = value; }
 		}

 		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short SitzungstypValue => GetInt16(SitzungstypFieldID);

		public DateTime? Datum
 		{
 			get{ return GetNullableDateTime(DatumFieldID); }
 			set{ this[DatumFieldID] = value; }
 		}

 		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public DateTime DatumValue => GetDateTime(DatumFieldID);

		public string ImportDateiName
 		{
 			get{ return GetNullableString(ImportDateiNameFieldID); }
 			set{ this[ImportDateiNameFieldID] = value; }
 		}

 		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string ImportDateiNameValue => GetString(ImportDateiNameFieldID);

		/// <summary>
		/// The row's timestamp bytes are hidden from binding and from the property grid.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
 		{
 			get{ return GetBytes(TimestampFieldID); }
 			set{ this[TimestampFieldID] = value; }
 		}
 		#endregion Properties
		#region GetType Handling
		public override Type EntityType => typeof(BuchungstransferStapelItem);
		#endregion

	 	#region FetchMethods
		#region Create
		/// <summary>
		/// Create a new instance of the item
		/// </summary>
		public static BuchungstransferStapelItem Create(IEntityAdapter adapter, int stapel, short mandant)
		{
 			// Only builds the object and attaches the adapter; nothing here calls the adapter.
 			BuchungstransferStapelItem result = new BuchungstransferStapelItem(stapel, mandant);
			result.Adapter = adapter;
			return result;
		}
		#endregion Create

		#region Fetch
		public static BuchungstransferStapelItem Fetch(IEntityAdapter adapter, int stapel, short mandant)
		{
			return Fetch(adapter, stapel, mandant, false);
		}

		public static BuchungstransferStapelItem Fetch(IEntityAdapter adapter, int stapel, short mandant, bool uncommittedSnapshot)
		{
			// uncommittedSnapshot is carried on the parameter list; Stapel and Mandant become the
			// clause parameters that identify one row.
			QueryParameterList qpl = new QueryParameterList { UncommittedSnapshot = uncommittedSnapshot };

 			qpl.AddClauseParameter(StapelFieldID, stapel);
 			qpl.AddClauseParameter(MandantFieldID, mandant);


			return Fetch(adapter, qpl);
		}

		public static BuchungstransferStapelItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<BuchungstransferStapelItem>(parameters);
		}

		/// <summary>
		/// new hides an inherited Delete member. The item built here carries only the key fields,
		/// and the result is the IsSucceeded flag of TryDelete, so callers see success or failure
		/// only as a bool.
		/// </summary>
		public static new bool Delete(IEntityAdapter adapter, int stapel, short mandant)
		{
			BuchungstransferStapelItem delItem = new BuchungstransferStapelItem(stapel, mandant);
			return adapter.TryDelete(delItem).IsSucceeded;
		}
		#endregion Fetch
		#endregion FetchMethods

		/// <summary>
		/// Empty override: this item passes nothing on to child entities.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
	#endregion ItemBaseClasse Definition
}
