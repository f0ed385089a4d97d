/*
 * Holds one row with a three-part key (ID, Mandant, Journal); its values live in the EntityItem
 * field store under string keys. Every nullable field has a second, read-only Value property over
 * the same key. Key, type, error and warning fields are plain, while Uebernommen and Uebernehmen
 * are bools stored as short values. The three-argument constructor sets the key, Create attaches
 * an adapter, Fetch turns the key into clause parameters, and Delete hands an item holding only
 * the key to the adapter.
 */
using System;
using System.ComponentModel;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class TempBuchungserfassungAbschlussItem : EntityItem
	{
		/// <summary>
		/// ID, Mandant and Journal are used by the accessors and the Fetch clause parameters, and
		/// TempBuchungserfassungAbschlussSet.FindItem repeats them as literals, so these names must
		/// stay in step.
		/// </summary>
		public const string IDFieldID = "ID";
		 
		public int ID
		{
			get
			{
				return GetInt32(IDFieldID);
			}
			set
			{
				this [IDFieldID] = value;
			}
		} 	
		public const string MandantFieldID = "Mandant";
		 
		/// <summary>
		/// Key fields are plain short or int values read through GetInt16 or GetInt32, with no
		/// nullable form.
		/// </summary>
		public short Mandant
		{
			get
			{
				return GetInt16(MandantFieldID);
			}
			set
			{
				this [MandantFieldID] = value;
			}
		} 	
		public const string JournalFieldID = "Journal";
		 
		public short Journal
		{
			get
			{
				return GetInt16(JournalFieldID);
			}
			set
			{
				this [JournalFieldID] = value;
			}
		} 	
		public const string TanFieldID = "Tan";
		 
		/// <summary>
		/// Nullable int, so a missing Tan can be carried and written back as null. TanValue reads
		/// the same key through GetInt32.
		/// </summary>
		public Nullable<int> Tan
		{
			get
			{
				return GetNullableInt32(TanFieldID);
			}
			set
			{
				this [TanFieldID] = value;
			}
		} 
			
		/// <summary>
		/// Browsable(false) hides it from property grids, and it also carries
		/// HiddenForDataBindingAttribute; every Value property in this class has both attributes.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public int TanValue
		{
			get
			{
				return GetInt32(TanFieldID);
			}
		} 
		public const string BuchungsdatumFieldID = "Buchungsdatum";
		 
		/// <summary>
		/// Dates are nullable DateTime read with GetNullableDateTime, and BuchungsdatumValue reads
		/// the same key with GetDateTime.
		/// </summary>
		public Nullable<DateTime> Buchungsdatum
		{
			get
			{
				return GetNullableDateTime(BuchungsdatumFieldID);
			}
			set
			{
				this [BuchungsdatumFieldID] = value;
			}
		} 
			
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public DateTime BuchungsdatumValue
		{
			get
			{
				return GetDateTime(BuchungsdatumFieldID);
			}
		} 
		public const string KtoSollFieldID = "KtoSoll";
		 
		/// <summary>
		/// KtoSoll and KtoHaben are stored as text. Each has a separate Typ field that is exposed
		/// only as a plain short.
		/// </summary>
		public string KtoSoll
		{
			get
			{
				return GetNullableString(KtoSollFieldID);
			}
			set
			{
				this [KtoSollFieldID] = value;
			}
		} 
			
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string KtoSollValue
		{
			get
			{
				return GetString(KtoSollFieldID);
			}
		} 
		public const string KtoSollTypFieldID = "KtoSollTyp";
		 
		/// <summary>
		/// Plain short with no nullable wrapper and no Value property, read with GetInt16.
		/// </summary>
		public short KtoSollTyp
		{
			get
			{
				return GetInt16(KtoSollTypFieldID);
			}
			set
			{
				this [KtoSollTypFieldID] = value;
			}
		} 	
		public const string KtoHabenFieldID = "KtoHaben";
		 
		public string KtoHaben
		{
			get
			{
				return GetNullableString(KtoHabenFieldID);
			}
			set
			{
				this [KtoHabenFieldID] = value;
			}
		} 
			
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string KtoHabenValue
		{
			get
			{
				return GetString(KtoHabenFieldID);
			}
		} 
		public const string KtoHabenTypFieldID = "KtoHabenTyp";
		 
		public short KtoHabenTyp
		{
			get
			{
				return GetInt16(KtoHabenTypFieldID);
			}
			set
			{
				this [KtoHabenTypFieldID] = value;
			}
		} 	
		public const string BelegdatumFieldID = "Belegdatum";
		 
		public Nullable<DateTime> Belegdatum
		{
			get
			{
				return GetNullableDateTime(BelegdatumFieldID);
			}
			set
			{
				this [BelegdatumFieldID] = value;
			}
		} 
			
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public DateTime BelegdatumValue
		{
			get
			{
				return GetDateTime(BelegdatumFieldID);
			}
		} 
		public const string BelegnummerFieldID = "Belegnummer";
		 
		public string Belegnummer
		{
			get
			{
				return GetNullableString(BelegnummerFieldID);
			}
			set
			{
				this [BelegnummerFieldID] = value;
			}
		} 
			
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string BelegnummerValue
		{
			get
			{
				return GetString(BelegnummerFieldID);
			}
		} 
		public const string BuchungsbetragFieldID = "Buchungsbetrag";
		 
		/// <summary>
		/// The amount is kept as decimal and read with GetNullableDecimal; BuchungsbetragValue
		/// gives the plain decimal through GetDecimal.
		/// </summary>
		public Nullable<decimal> Buchungsbetrag
		{
			get
			{
				return GetNullableDecimal(BuchungsbetragFieldID);
			}
			set
			{
				this [BuchungsbetragFieldID] = value;
			}
		} 
			
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public decimal BuchungsbetragValue
		{
			get
			{
				return GetDecimal(BuchungsbetragFieldID);
			}
		} 
		/// <summary>
		/// Currency is kept as free text here; no format or length is checked on set.
		/// </summary>
		public const string BuchungswaehrungFieldID = "Buchungswaehrung";
		 
		public string Buchungswaehrung
		{
			get
			{
				return GetNullableString(BuchungswaehrungFieldID);
			}
			set
			{
				this [BuchungswaehrungFieldID] = value;
			}
		} 
			
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string BuchungswaehrungValue
		{
			get
			{
				return GetString(BuchungswaehrungFieldID);
			}
		} 
		public const string SteuerartFieldID = "Steuerart";
		 
		public string Steuerart
		{
			get
			{
				return GetNullableString(SteuerartFieldID);
			}
			set
			{
				this [SteuerartFieldID] = value;
			}
		} 
			
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string SteuerartValue
		{
			get
			{
				return GetString(SteuerartFieldID);
			}
		} 
		public const string SteuercodeFieldID = "Steuercode";
		 
		/// <summary>
		/// Steuercode is the only nullable short in this class, paired with SteuercodeValue through
		/// GetInt16.
		/// </summary>
		public Nullable<short> Steuercode
		{
			get
			{
				return GetNullableInt16(SteuercodeFieldID);
			}
			set
			{
				this [SteuercodeFieldID] = value;
			}
		} 
			
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public short SteuercodeValue
		{
			get
			{
				return GetInt16(SteuercodeFieldID);
			}
		} 
		public const string BuchungstextFieldID = "Buchungstext";
		 
		public string Buchungstext
		{
			get
			{
				return GetNullableString(BuchungstextFieldID);
			}
			set
			{
				this [BuchungstextFieldID] = value;
			}
		} 
			
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string BuchungstextValue
		{
			get
			{
				return GetString(BuchungstextFieldID);
			}
		} 
		public const string AkzSollFieldID = "AkzSoll";
		 
		public string AkzSoll
		{
			get
			{
				return GetNullableString(AkzSollFieldID);
			}
			set
			{
				this [AkzSollFieldID] = value;
			}
		} 
			
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string AkzSollValue
		{
			get
			{
				return GetString(AkzSollFieldID);
			}
		} 
		public const string AkzHabenFieldID = "AkzHaben";
		 
		public string AkzHaben
		{
			get
			{
				return GetNullableString(AkzHabenFieldID);
			}
			set
			{
				this [AkzHabenFieldID] = value;
			}
		} 
			
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string AkzHabenValue
		{
			get
			{
				return GetString(AkzHabenFieldID);
			}
		} 
		/// <summary>
		/// The four Kst fields follow the Soll/Haben split used by the account fields, each as a
		/// nullable string with a hidden Value property.
		/// </summary>
		public const string KstStelleSollFieldID = "KstStelleSoll";
		 
		public string KstStelleSoll
		{
			get
			{
				return GetNullableString(KstStelleSollFieldID);
			}
			set
			{
				this [KstStelleSollFieldID] = value;
			}
		} 
			
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string KstStelleSollValue
		{
			get
			{
				return GetString(KstStelleSollFieldID);
			}
		} 
		public const string KstTraegerSollFieldID = "KstTraegerSoll";
		 
		public string KstTraegerSoll
		{
			get
			{
				return GetNullableString(KstTraegerSollFieldID);
			}
			set
			{
				this [KstTraegerSollFieldID] = value;
			}
		} 
			
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string KstTraegerSollValue
		{
			get
			{
				return GetString(KstTraegerSollFieldID);
			}
		} 
		public const string KstStelleHabenFieldID = "KstStelleHaben";
		 
		public string KstStelleHaben
		{
			get
			{
				return GetNullableString(KstStelleHabenFieldID);
			}
			set
			{
				this [KstStelleHabenFieldID] = value;
			}
		} 
			
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string KstStelleHabenValue
		{
			get
			{
				return GetString(KstStelleHabenFieldID);
			}
		} 
		public const string KstTraegerHabenFieldID = "KstTraegerHaben";
		 
		public string KstTraegerHaben
		{
			get
			{
				return GetNullableString(KstTraegerHabenFieldID);
			}
			set
			{
				this [KstTraegerHabenFieldID] = value;
			}
		} 
			
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string KstTraegerHabenValue
		{
			get
			{
				return GetString(KstTraegerHabenFieldID);
			}
		} 
		public const string BuchungsmemoFieldID = "Buchungsmemo";
		 
		public string Buchungsmemo
		{
			get
			{
				return GetNullableString(BuchungsmemoFieldID);
			}
			set
			{
				this [BuchungsmemoFieldID] = value;
			}
		} 
			
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string BuchungsmemoValue
		{
			get
			{
				return GetString(BuchungsmemoFieldID);
			}
		} 
		public const string BilanzpositionFieldID = "Bilanzposition";
		 
		/// <summary>
		/// Bilanzposition is a nullable int with the usual hidden Value property over the same key.
		/// </summary>
		public Nullable<int> Bilanzposition
		{
			get
			{
				return GetNullableInt32(BilanzpositionFieldID);
			}
			set
			{
				this [BilanzpositionFieldID] = value;
			}
		} 
			
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public int BilanzpositionValue
		{
			get
			{
				return GetInt32(BilanzpositionFieldID);
			}
		} 
		public const string UebernommenFieldID = "Uebernommen";
		 
		/// <summary>
		/// The flag is stored as a short, not a bit. The getter passes the stored short to
		/// Convert.ToBoolean, so any nonzero value is true: a stored 1 and a stored -1 both read as
		/// true, and only 0 reads false.
		/// </summary>
		public bool Uebernommen
		{
			get
			{
				return Convert.ToBoolean(GetInt16(UebernommenFieldID));
			}
			set
			{
				// Writes -1 for true and 0 for false, so a value set through this property is
				// always one of these two.
				if ( value ) this [UebernommenFieldID] = (short)(-1);
				else this [UebernommenFieldID] = (short)0;
			}
		} 	
		public const string FehlerFieldID = "Fehler";
		 
		/// <summary>
		/// Fehler and Warnung are plain ints read with GetInt32, with no nullable form.
		/// </summary>
		public int Fehler
		{
			get
			{
				return GetInt32(FehlerFieldID);
			}
			set
			{
				this [FehlerFieldID] = value;
			}
		} 	
		public const string WarnungFieldID = "Warnung";
		 
		public int Warnung
		{
			get
			{
				return GetInt32(WarnungFieldID);
			}
			set
			{
				this [WarnungFieldID] = value;
			}
		} 	
		public const string UebernehmenFieldID = "Uebernehmen";
		 
		/// <summary>
		/// Uses the same short encoding as Uebernommen: -1 for true and 0 for false on write, and
		/// any nonzero value reads as true.
		/// </summary>
		public bool Uebernehmen
		{
			get
			{
				return Convert.ToBoolean(GetInt16(UebernehmenFieldID));
			}
			set
			{
				if ( value ) this [UebernehmenFieldID] = (short)(-1);
				else this [UebernehmenFieldID] = (short)0;
			}
		} 	
		public const string TimestampFieldID = "Timestamp";
		 
		/// <summary>
		/// Timestamp has no Value property; the raw byte array is itself hidden and is passed whole
		/// through GetBytes and the indexer.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				return GetBytes(TimestampFieldID);
			}
			set
			{
				this [TimestampFieldID] = value;
			}
		} 
		public override Type EntityType 
		{
			get
			{ 
				return typeof(TempBuchungserfassungAbschlussItem); 
			}
		}
		
		
		public TempBuchungserfassungAbschlussItem() 
		{ 
		}
 
		/// <summary>
		/// Sets only the three key fields; every other field stays unassigned until it is set or
		/// fetched.
		/// </summary>
		public TempBuchungserfassungAbschlussItem(int iD, short mandant, short journal) 
		{ 
			ID = iD;
			Mandant = mandant;
			Journal = journal;
		}
 
		/// <summary>
		/// Copy constructor: takes its values from source through the base Clone.
		/// </summary>
		public TempBuchungserfassungAbschlussItem(TempBuchungserfassungAbschlussItem source) 
		{ 
			Clone(source);
		}
		
		/// <summary>
		/// Built in memory: the constructor sets the key, then the object initializer attaches the
		/// adapter. Nothing is read or written here.
		/// </summary>
		public static TempBuchungserfassungAbschlussItem Create(IEntityAdapter adapter, int iD, short mandant, short journal)
		{
			return new TempBuchungserfassungAbschlussItem(iD, mandant, journal) { Adapter = adapter };
		}
		
		/// <summary>
		/// Shortcut that fetches with uncommittedSnapshot set to false.
		/// </summary>
		public static TempBuchungserfassungAbschlussItem Fetch(IEntityAdapter adapter, int iD, short mandant, short journal)
		{
			return Fetch(adapter, iD, mandant, journal, false);
		}

		public static TempBuchungserfassungAbschlussItem Fetch(IEntityAdapter adapter, int iD, short mandant, short journal, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// The clause names come from the key constants, so the query matches on ID, Mandant
			// and Journal together.
			parameters.AddClauseParameter(IDFieldID, iD);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(JournalFieldID, journal);
			return Fetch(adapter, parameters);
		}

		public static TempBuchungserfassungAbschlussItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter's result is cast to this type, so a null result comes back as null and
			// any other type throws InvalidCastException.
			return (TempBuchungserfassungAbschlussItem)adapter.Fetch<TempBuchungserfassungAbschlussItem>(parameters);
		}

		public static bool Delete(IEntityAdapter adapter, int iD, short mandant, short journal)
		{
			// Deletes by key alone: a new item carrying just the three key values is passed to
			// TryDelete, and only IsSucceeded is returned to the caller.
			TempBuchungserfassungAbschlussItem item = new TempBuchungserfassungAbschlussItem(iD, mandant, journal);
			return adapter.TryDelete(item).IsSucceeded;
		}

		/// <summary>
		/// Empty override: this entity does no constrained-data update for child entities.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}


	} //TempBuchungserfassungAbschlussItem
} //namespace
