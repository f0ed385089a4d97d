using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Entität des Eintrags in der Kontenumsatz-Memo-Tabelle (ADBKTOUMM).
    /// </summary>
    [Serializable]
    public class KontenumsatzMemoItem : EntityItem
    {
		#region Rule IDs and Field IDs
		/// <summary>Bezeichner der Datenzelle "Kontonummer des Kontos, zu welchem das Memo zeigt." ("Kto").</summary>
		public const String KtoFieldID = "Kto";

		/// <summary>Bezeichner der Datenzelle "ADBKTOUMM z.B. das Memo gehört zur Planung." ("Planung").</summary>
		public const String PlanungFieldID = "Planung";

		/// <summary>Bezeichner der Datenzelle "ADBKTOUMM ist im Kontenumsatz als Memo gespeichert im Jahr." ("Jahr").</summary>
		public const String JahrFieldID = "Jahr";

		/// <summary>Bezeichner der Datenzelle "ADBKTOUMM ist im Kontenumsatz als Memo gespeichert im Mandant." ("Mandant").</summary>
		public const String MandantFieldID = "Mandant";

		/// <summary>Bezeichner der Datenzelle "ADBKTOUMM ist im Kontenumsatz als Memo gespeichert im Journal Nr.." ("Journal").</summary>
		public const String JournalFieldID = "Journal";

		/// <summary>Bezeichner der Datenzelle "Kontenumsatz, Memo" ("Memo").</summary>
		public const String MemoFieldID = "Memo";

		/// <summary>Bezeichner der Datenzelle "Timestamp" ("Timestamp").</summary>
		public const String TimestampFieldID = "Timestamp";

		#endregion

        #region Constructors
        /// <summary>
        /// Initialisiert eine neue Instanz der KontenumsatzMemoItem-Klasse.
        /// </summary>
        public KontenumsatzMemoItem() : base()
        {
        }
		
		/// <summary>
        /// Initialisiert eine neue Instanz der KontenumsatzMemoItem-Klasse.
        /// </summary>
		public KontenumsatzMemoItem(String kto, Int16 planung, Int16 jahr, Int16 mandant, Int16 journal) : base()
        {
			// The memo key has no period or currency, so one memo covers an account per year,
			// planning flag, client and journal.
			this.Kto = kto;
			this.Planung = planung;
			this.Jahr = jahr;
			this.Mandant = mandant;
			this.Journal = journal;
		}

        /// <summary>
        /// Initialisiert eine neue Instanz der KontenumsatzMemoItem-Klasse.
        /// </summary>
        public KontenumsatzMemoItem(KontenumsatzMemoItem source) : base()
        {
			base.Clone(source);
		}
		
		#endregion
		
		#region Attributes
		/// <summary>Kontonummer des Kontos, zu welchem das Memo zeigt.</summary>
		public String Kto
		{
			get { return base.GetString(KtoFieldID); }
			set { this[KtoFieldID] = value; }
		}	
		
		/// <summary>ADBKTOUMM z.B. das Memo gehört zur Planung.</summary>
		public Int16 Planung
		{
			get { return base.GetInt16(PlanungFieldID); }
			set { this[PlanungFieldID] = value; }
		}	
		
		/// <summary>ADBKTOUMM ist im Kontenumsatz als Memo gespeichert im Jahr.</summary>
		public Int16 Jahr
		{
			get { return base.GetInt16(JahrFieldID); }
			set { this[JahrFieldID] = value; }
		}	
		
		/// <summary>ADBKTOUMM ist im Kontenumsatz als Memo gespeichert im Mandant.</summary>
		public Int16 Mandant
		{
			get { return base.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}	
		
		/// <summary>ADBKTOUMM ist im Kontenumsatz als Memo gespeichert im Journal Nr..</summary>
		public Int16 Journal
		{
			get { return base.GetInt16(JournalFieldID); }
			set { this[JournalFieldID] = value; }
		}	
		
		/// <summary>Kontenumsatz, Memo</summary>
		public String Memo
		{
			// Memo is read through the nullable getter, so a missing memo comes back as null,
			// while MemoValue uses the non-nullable getter on the same cell.
			get { return base.GetNullableString(MemoFieldID); }
			set { this[MemoFieldID] = value; }
		}	

		/// <summary>Kontenumsatz, Memo</summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String MemoValue
		{
			get { return base.GetString(MemoFieldID); }
		}	
		
		/// <summary>Timestamp</summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Byte[] Timestamp
		{
			get { return base.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}	
		#endregion
        
        #region Base Impl

        /// <inherited/>
        public override Type EntityType
        {
            get { return typeof(KontenumsatzMemoItem); }
        }
        #endregion

        #region Custom Logic
		/// <remarks>
		/// Diese Methode dient der Anlage eines neuen Eintrages des Eintrags in der Kontenumsatz-Memo-Tabelle (ADBKTOUMM) unter Null-Überprüfung und Berücksichtigung ggf. zusätzlicher Buchhaltungs-Regeln. Außerdem arbeitet sie auf dem übergebenem Adapter ohne Transaktionsmanagement. 
		/// </remarks>
		public static KontenumsatzMemoItem Create(IEntityAdapter adapter, String kto, Int16 planung, Int16 jahr, Int16 mandant, Int16 journal)
		{
            // Attaches the adapter to a new keyed item; the memo text must be set and saved by the
            // caller.
            return new KontenumsatzMemoItem(kto, planung, jahr, mandant, journal) { Adapter = adapter };
		}
		#endregion        
        #region Data Access Methods

		/// <remarks>
		/// Diese Methode dient der Beschaffung eines existierenden Eintrags des Eintrags in der Kontenumsatz-Memo-Tabelle (ADBKTOUMM). Außerdem arbeitet sie auf dem übergebenem Adapter ohne Transaktionsmanagement.
		/// </remarks>
        /// <returns>Ein Abbild eines existierenden Eintrags.</returns>
        public static KontenumsatzMemoItem Fetch(IEntityAdapter adapter, String kto, Int16 planung, Int16 jahr, Int16 mandant, Int16 journal)
        {
            return Fetch(adapter, kto, planung, jahr, mandant, journal, false);
        }

		/// <remarks>
		/// Diese Methode dient der Beschaffung eines existierenden Eintrags des Eintrags in der Kontenumsatz-Memo-Tabelle (ADBKTOUMM). Außerdem arbeitet sie auf dem übergebenem Adapter ohne Transaktionsmanagement.
		/// </remarks>
		/// <returns>Ein Abbild eines existierenden Eintrags.</returns>
		public static KontenumsatzMemoItem Fetch(IEntityAdapter adapter, String kto, Int16 planung, Int16 jahr, Int16 mandant, Int16 journal, bool uncommittedSnapshot)
		{ 
			QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // The five clauses match the key of the constructor, so a full key selects at most one
            // memo.
            parameters.AddClauseParameter("Kto", kto);
			parameters.AddClauseParameter("Planung", planung);
			parameters.AddClauseParameter("Jahr", jahr);
			parameters.AddClauseParameter("Mandant", mandant);
			parameters.AddClauseParameter("Journal", journal);
			return Fetch(adapter, parameters);
		}

		/// <remarks>
		/// Diese Methode dient der Beschaffung eines existierenden Eintrags des Eintrags in der Kontenumsatz-Memo-Tabelle (ADBKTOUMM). Außerdem arbeitet sie auf dem übergebenem Adapter ohne Transaktionsmanagement.
		/// </remarks>
		/// <returns>Ein Abbild eines existierenden Eintrags.</returns>
		public static KontenumsatzMemoItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{ 
			return adapter.Fetch<KontenumsatzMemoItem>(parameters);
		}
		/// <remarks>
		/// Diese Methode dient der Löschung eines existierenden Eintrags in der Kontenumsatz-Memo-Tabelle (ADBKTOUMM). Außerdem arbeitet sie auf dem übergebenem Adapter ohne Transaktionsmanagement.
		/// </remarks>
		/// <returns>true, wenn der Eintrag gelöscht werden konnte; andernfalls false.</returns>
		public static bool Delete(IEntityAdapter adapter, String kto, Int16 planung, Int16 jahr, Int16 mandant, Int16 journal)
		{ 
			// Deletes by key through a detached item; the result is false when the delete does not
			// succeed.
			KontenumsatzMemoItem temp = new KontenumsatzMemoItem(kto, planung, jahr, mandant, journal);
			return adapter.TryDelete(temp).IsSucceeded;
		}
        #endregion

        #region Update Constrained

        /// <inherited/>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
        #endregion
    
     }
}
