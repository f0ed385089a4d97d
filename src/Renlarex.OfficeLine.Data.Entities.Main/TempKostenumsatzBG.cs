using System;
using System.ComponentModel;

using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region ****    E n t i t y I t e m    ****

		/// <summary>
	/// Represents a database record in TempKostenumsatzBG
	/// </summary>
	[Serializable]
	public class TempKostenumsatzBGItem : EntityItem
	{
		#region [....]    F i e l d l i s t    [....]

		public const string KstStelleFieldID = "KstStelle";
		public const string SaKtoFieldID = "SaKto";
		public const string PeriodeFieldID = "Periode";
		public const string PlanungFieldID = "Planung";
		public const string KstTypFieldID = "KstTyp";
		public const string MandantFieldID = "Mandant";
		public const string JournalFieldID = "Journal";
		public const string ConnIDFieldID = "ConnID";
		public const string TaskIDFieldID = "TaskID";
		public const string EbeneFieldID = "Ebene";
		public const string JahrFieldID = "Jahr";
		public const string SollFieldID = "Soll";
		public const string HabenFieldID = "Haben";
		public const string SaldovortragFieldID = "Saldovortrag";
		public const string SortierungFieldID = "Sortierung";
		public const string VerdichtungAufFieldID = "VerdichtungAuf";
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#region [....]    C o n s t r u c t i o n    [....]

		public TempKostenumsatzBGItem() 
		{
		}

		/// <summary>
		/// Key constructor; parameter order matches Create, Fetch, Delete and FindItem. Seven of
		/// the parameters are short, so a swap in the order still compiles.
		/// </summary>
		public TempKostenumsatzBGItem(string kstStelle,string saKto,int periode,short planung,short kstTyp,short mandant,short journal,int connID,short taskID,short ebene) 
		{
			KstStelle = kstStelle;
			SaKto = saKto;
			Periode = periode;
			Planung = planung;
			KstTyp = kstTyp;
			Mandant = mandant;
			Journal = journal;
			ConnID = connID;
			TaskID = taskID;
			Ebene = ebene;
		}
		
		/// <summary>
		/// Copy constructor.
		/// </summary>
		/// <param name="source">The source passed as reference</param>
		public TempKostenumsatzBGItem(TempKostenumsatzBGItem source) 
		{
			// Copies the field values of source into the new item.
			Clone(source);
		}

		#endregion

		#region [....]    P r o p e r t i e s    [....]

		public string KstStelle
		{
			get 
			{
				return GetString(KstStelleFieldID);
			}
			set 
			{
				this[KstStelleFieldID] = value;
			}
		}

		public string SaKto
		{
			get 
			{
				return GetString(SaKtoFieldID);
			}
			set 
			{
				this[SaKtoFieldID] = value;
			}
		}

		public int Periode
		{
			get 
			{
				return GetInt32(PeriodeFieldID);
			}
			set 
			{
				this[PeriodeFieldID] = value;
			}
		}

		public short Planung
		{
			get 
			{
				return GetInt16(PlanungFieldID);
			}
			set 
			{
				this[PlanungFieldID] = value;
			}
		}

		public short KstTyp
		{
			get 
			{
				return GetInt16(KstTypFieldID);
			}
			set 
			{
				this[KstTypFieldID] = value;
			}
		}

		public short Mandant
		{
			get 
			{
				return GetInt16(MandantFieldID);
			}
			set 
			{
				this[MandantFieldID] = value;
			}
		}

		public short Journal
		{
			get 
			{
				return GetInt16(JournalFieldID);
			}
			set 
			{
				this[JournalFieldID] = value;
			}
		}

		public int ConnID
		{
			get 
			{
				return GetInt32(ConnIDFieldID);
			}
			set 
			{
				this[ConnIDFieldID] = value;
			}
		}

		public short TaskID
		{
			get 
			{
				return GetInt16(TaskIDFieldID);
			}
			set 
			{
				this[TaskIDFieldID] = value;
			}
		}

		public short Ebene
		{
			get 
			{
				return GetInt16(EbeneFieldID);
			}
			set 
			{
				this[EbeneFieldID] = value;
			}
		}

		/// <summary>
		/// From Jahr onward the fields are optional and are not part of the key; each has a
		/// nullable property and a hidden non-nullable Value twin.
		/// </summary>
		public short? Jahr
		{
			get 
			{
				return GetNullableInt16(JahrFieldID);
			}
			set 
			{
				this[JahrFieldID] = value;
			}
		}

		/// <summary>
		/// Hidden from binding so only the nullable Jahr appears in the UI; reads the same field.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short JahrValue
		{
			get 
			{
				return GetInt16(JahrFieldID);
			}
		}

		public decimal? Soll
		{
			get 
			{
				return GetNullableDecimal(SollFieldID);
			}
			set 
			{
				this[SollFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal SollValue
		{
			get 
			{
				return GetDecimal(SollFieldID);
			}
		}

		public decimal? Haben
		{
			get 
			{
				return GetNullableDecimal(HabenFieldID);
			}
			set 
			{
				this[HabenFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal HabenValue
		{
			get 
			{
				return GetDecimal(HabenFieldID);
			}
		}

		public decimal? Saldovortrag
		{
			get 
			{
				return GetNullableDecimal(SaldovortragFieldID);
			}
			set 
			{
				this[SaldovortragFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal SaldovortragValue
		{
			get 
			{
				return GetDecimal(SaldovortragFieldID);
			}
		}

		/// <summary>
		/// Sortierung and VerdichtungAuf may read back as null through GetNullableString; their
		/// Value twins use GetString.
		/// </summary>
		public string Sortierung
		{
			get 
			{
				return GetNullableString(SortierungFieldID);
			}
			set 
			{
				this[SortierungFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string SortierungValue
		{
			get 
			{
				return GetString(SortierungFieldID);
			}
		}

		public string VerdichtungAuf
		{
			get 
			{
				return GetNullableString(VerdichtungAufFieldID);
			}
			set 
			{
				this[VerdichtungAufFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string VerdichtungAufValue
		{
			get 
			{
				return GetString(VerdichtungAufFieldID);
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get 
			{
				return GetBytes(TimestampFieldID);
			}
			set 
			{
				this[TimestampFieldID] = value;
			}
		}

		public override Type EntityType
		{
			get 
			{
				return typeof(TempKostenumsatzBGItem);
			}
		}

		#endregion

		#region [....]    S t a t i c    M e t h o d s    [....]
		
		/// <summary>
		/// Creates a new TempKostenumsatzBGItem.
		/// </summary>
		/// <param name="adapter">The session adapter object.</param>
		/// <returns>Returns new TempKostenumsatzBGItem entity.</returns>
		public static TempKostenumsatzBGItem Create(IEntityAdapter adapter,string kstStelle,string saKto,int periode,short planung,short kstTyp,short mandant,short journal,int connID,short taskID,short ebene) 
		{
			// Creates the item in memory only, bound to the adapter, with the ten key fields set.
			return new TempKostenumsatzBGItem(kstStelle,saKto,periode,planung,kstTyp,mandant,journal,connID,taskID,ebene){ Adapter = adapter};
		}
				
		/// <summary>
		/// Fetches a specific TempKostenumsatzBGItem record.
		/// </summary>
		/// <param name="adapter">The session adapter object.</param>
		/// <remarks>For Distributed Builder, the complete primary key of the database table should be given as parameter.</remarks>
		/// <returns>Returns  TempKostenumsatzBGItem item.</returns>
		public static TempKostenumsatzBGItem Fetch(IEntityAdapter adapter,string kstStelle,string saKto,int periode,short planung,short kstTyp,short mandant,short journal,int connID,short taskID,short ebene)
		{
			// Defaults uncommittedSnapshot to false.
			return Fetch(adapter,kstStelle,saKto,periode,planung,kstTyp,mandant,journal,connID,taskID,ebene,false);
		}
		
		/// <summary>
		/// Fetches a specific TempKostenumsatzBGItem record.
		/// </summary>
		/// <param name="adapter">The session adapter object.</param>
		/// <remarks>For Distributed Builder, the complete primary key of the database table should be given as parameter.</remarks>
		/// <returns>Returns  TempKostenumsatzBGItem item.</returns>
		public static TempKostenumsatzBGItem Fetch(IEntityAdapter adapter,string kstStelle,string saKto,int periode,short planung,short kstTyp,short mandant,short journal,int connID,short taskID,short ebene,bool uncommittedSnapshot)
		{
			QueryParameterList p = new QueryParameterList();
			p.UncommittedSnapshot = uncommittedSnapshot;
			p.AddClauseParameter(KstStelleFieldID,kstStelle);
			p.AddClauseParameter(SaKtoFieldID,saKto);
			p.AddClauseParameter(PeriodeFieldID,periode);
			p.AddClauseParameter(PlanungFieldID,planung);
			p.AddClauseParameter(KstTypFieldID,kstTyp);
			p.AddClauseParameter(MandantFieldID,mandant);
			p.AddClauseParameter(JournalFieldID,journal);
			p.AddClauseParameter(ConnIDFieldID,connID);
			p.AddClauseParameter(TaskIDFieldID,taskID);
			p.AddClauseParameter(EbeneFieldID,ebene);
			// All ten key fields are added as clause parameters, including null strings.
			return Fetch(adapter,p);
		}
		
		/// <summary>
		/// Fetches a specific TempKostenumsatzBGItem record.
		/// </summary>
		/// <param name="adapter">The session adapter object.</param>
		/// <param name="parameters">A list of predicates for selection</param>
		/// <returns>Returns TempKostenumsatzBGItem item.</returns>
		public static TempKostenumsatzBGItem Fetch (IEntityAdapter adapter, QueryParameterList parameters)
		{
			return (TempKostenumsatzBGItem)adapter.Fetch < TempKostenumsatzBGItem >(parameters);
		}

		/// <summary>
		/// Deletes a specific TempKostenumsatzBG record.
		/// </summary>
		/// <param name="adapter">The session adapter object.</param>
		/// <remarks>For Distributed Builder, the complete primary key of the database table should be given as parameter.</remarks>
		/// <returns>Returns Boolean.</returns>
		public static Boolean Delete(IEntityAdapter adapter,string kstStelle,string saKto,int periode,short planung,short kstTyp,short mandant,short journal,int connID,short taskID,short ebene)
		{
			TempKostenumsatzBGItem temp = new TempKostenumsatzBGItem(kstStelle,saKto,periode,planung,kstTyp,mandant,journal,connID,taskID,ebene);
			// Deletes by key through a throwaway item and returns false on failure instead of
			// throwing.
			return adapter.TryDelete(temp).IsSucceeded;
		}

		#endregion
		
		#region [....]    E v e n t s    [....]
				
		/// <summary>
		/// Empty on purpose, so changes to child entities are not propagated here.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
				
		#endregion
	}
	#endregion

		#region ****    E n t i t y S e t    ****

	/// <summary>
	/// Represents a collection of TempKostenumsatzBGItem.
	/// </summary>
	[Serializable]
	public class TempKostenumsatzBGSet : EntitySet<TempKostenumsatzBGItem>
	{
		#region [....]    C o n s t r u c t o r s    [....]
		
		public TempKostenumsatzBGSet()
		{
		}
		
		#endregion
		
		#region [....]    P r o p e r t i e s    [....]
		
		public override Type EntityType
		{
			get
			{
				return typeof(TempKostenumsatzBGItem);
			}
		}
		
		#endregion
		
		#region [....]    S t a t i c    M e t h o d s    [....]
		
        /// <summary>
        /// Fetches the list of TempKostenumsatzBGItem.
        /// </summary>
        /// <param name="adapter">The session adapter object.</param>
        /// <returns>Returns TempKostenumsatzBGItem collection.</returns>
        public static TempKostenumsatzBGSet Fetch(IEntityAdapter adapter, short mandant)
        {
            // Unlike the other set, this table is never fetched whole: a Mandant value is
            // required. Defaults uncommittedSnapshot to false.
            return Fetch(adapter, mandant, false);
        }

        /// <summary>
        /// Fetches the list of TempKostenumsatzBGItem.
        /// </summary>
        /// <param name="adapter">The session adapter object.</param>
        /// <returns>Returns TempKostenumsatzBGItem collection.</returns>
        public static TempKostenumsatzBGSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
			QueryParameterList p = new QueryParameterList();
			p.UncommittedSnapshot = uncommittedSnapshot;
			// The literal "Mandant" has to stay equal to TempKostenumsatzBGItem.MandantFieldID.
			p.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, p);
        }
        
        /// <summary>
        /// Fetches the list of TempKostenumsatzBGItem.
        /// </summary>
        /// <param name="adapter">The session adapter object.</param>
        /// <param name="parameters">A list of predicates for selection</param>
        /// <returns>Returns TempKostenumsatzBGItem collection.</returns>
        public static TempKostenumsatzBGSet Fetch (IEntityAdapter adapter, QueryParameterList parameters)
        {
            return (TempKostenumsatzBGSet)adapter.Fetch < TempKostenumsatzBGSet >(parameters);
        }

		#endregion
		
		#region [....]    N a v i g a t i o n    [....]
		
		/// <summary>
		/// Returns a specific TempKostenumsatzBGItem item.
		/// </summary>
		/// <param name="kstStelle">Finds by KstStelle.</param>
		/// <param name="saKto">Finds by SaKto.</param>
		/// <param name="periode">Finds by Periode.</param>
		/// <param name="planung">Finds by Planung.</param>
		/// <param name="kstTyp">Finds by KstTyp.</param>
		/// <param name="mandant">Finds by Mandant.</param>
		/// <param name="journal">Finds by Journal.</param>
		/// <param name="connID">Finds by ConnID.</param>
		/// <param name="taskID">Finds by TaskID.</param>
		/// <param name="ebene">Finds by Ebene.</param>
		/// <remarks>For Distributed Builder Library, the complete primary key of the database table should be given as parameter.</remarks>
		/// <returns>Returns a TempKostenumsatzBGItem object</returns>
		public TempKostenumsatzBGItem FindItem(string kstStelle,string saKto,int periode,short planung,short kstTyp,short mandant,short journal,int connID,short taskID,short ebene) 
		{
        	// Searches only the rows already loaded in this set, using literal property names. A
        	// set fetched for one Mandant finds nothing for another.
        	PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals("KstStelle",kstStelle);
			predicates.AddEquals("SaKto",saKto);
			predicates.AddEquals("Periode",periode);
			predicates.AddEquals("Planung",planung);
			predicates.AddEquals("KstTyp",kstTyp);
			predicates.AddEquals("Mandant",mandant);
			predicates.AddEquals("Journal",journal);
			predicates.AddEquals("ConnID",connID);
			predicates.AddEquals("TaskID",taskID);
			predicates.AddEquals("Ebene",ebene);
			return FindFirst(predicates);
		}	
		
		#endregion
}
#endregion

}
