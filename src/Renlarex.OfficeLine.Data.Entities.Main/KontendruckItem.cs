using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Entität des Eintrags in der Kontendruck-Tabelle (ADBKTODR).
    /// </summary>
    [Serializable]
    public class KontendruckItem : EntityItem
    {
		#region Rule IDs and Field IDs
		/// <summary>Bezeichner der Datenzelle "ADBKTODR entstammt der Wirtschaftsperiode (Zweite 4 Ziffern der ADBGJD/M)." ("Jahr").</summary>
		public const String JahrFieldID = "Jahr";

		/// <summary>Bezeichner der Datenzelle "Das (Haupt-)Konto ist vom Kontotyp 'reines Sachkonto' (Standardkonto des Buchungssatzes) (0) oder 'reines Debitorenkonto' (1), 'reines Kreditorenkonto' (2). (0/1/2)" ("Kontotyp").</summary>
		public const String KtoTypFieldID = "KtoTyp";

		/// <summary>Bezeichner der Datenzelle "Kontonummer des Hauptkontos im Kontenumsatzjournal" ("Konto").</summary>
		public const String KtoFieldID = "Kto";

		/// <summary>Bezeichner der Datenzelle "ADBKTODR steht im Kontenumsatzjournal mit der Nummer.  0=Kontenumsatzjournal, fortlaufend je Monat in der Wirtschaftsperiode." ("Journal").</summary>
		public const String JournalFieldID = "Journal";

		/// <summary>Bezeichner der Datenzelle "ADBKTODR ist bearbeitet im Mandant." ("Mandant").</summary>
		public const String MandantFieldID = "Mandant";

		/// <summary>Bezeichner der Datenzelle "Seitennummer im Kontendruckjournal." ("Seite").</summary>
		public const String SeiteFieldID = "Seite";

		/// <summary>Bezeichner der Datenzelle "Summe der (Haupt-Konten)-Soll-Buchungen der Wirtschaftsperiode in der Euro-Währung." ("SollEw").</summary>
		public const String SollEwFieldID = "SollEw";

		/// <summary>Bezeichner der Datenzelle "Summe der (Haupt-Konten)-Soll-Buchungen der Wirtschaftsperiode in der Fremd-Währung." ("SollFw").</summary>
		public const String SollFwFieldID = "SollFw";

		/// <summary>Bezeichner der Datenzelle "Summe der (Haupt-Konten)-Haben-Buchungen der Wirtschaftsperiode in der Euro-Währung." ("HabenEw").</summary>
		public const String HabenEwFieldID = "HabenEw";

		/// <summary>Bezeichner der Datenzelle "Summe der (Haupt-Konten)-Haben-Buchungen der Wirtschaftsperiode in der Fremd-Währung." ("HabenFw").</summary>
		public const String HabenFwFieldID = "HabenFw";

		/// <summary>Bezeichner der Datenzelle "(Haupt-Konten)-Saldovortrag der Wirtschaftsperiode in der Euro-Währung." ("SaldovortragEw").</summary>
		public const String SaldovortragEwFieldID = "SaldovortragEw";

		/// <summary>Bezeichner der Datenzelle "(Haupt-Konten)-Saldovortrag der Wirtschaftsperiode in der Fremd-Währung." ("SaldovortragFw").</summary>
		public const String SaldovortragFwFieldID = "SaldovortragFw";

		/// <summary>Bezeichner der Datenzelle "Temporäre Seitennummer im Kontendruck." ("TmpSeite").</summary>
		public const String TmpSeiteFieldID = "TmpSeite";

		/// <summary>Bezeichner der Datenzelle "Temporäre Summe der Soll-Buchungen in der Wirtschaftsperiode in der Euro-Währung." ("TmpSollEw").</summary>
		public const String TmpSollEwFieldID = "TmpSollEw";

		/// <summary>Bezeichner der Datenzelle "Temporäre Summe der Soll-Buchungen in der Wirtschaftsperiode in der Fremd-Währung." ("TmpSollFw").</summary>
		public const String TmpSollFwFieldID = "TmpSollFw";

		/// <summary>Bezeichner der Datenzelle "Temporäre Summe der Haben-Buchungen in der Wirtschaftsperiode in der Euro-Währung." ("TmpHabenEw").</summary>
		public const String TmpHabenEwFieldID = "TmpHabenEw";

		/// <summary>Bezeichner der Datenzelle "Temporäre Summe der Haben-Buchungen in der Wirtschaftsperiode in der Fremd-Währung." ("TmpHabenFw").</summary>
		public const String TmpHabenFwFieldID = "TmpHabenFw";

		/// <summary>Bezeichner der Datenzelle "Temporärer Saldovortrag in die Wirtschaftsperiode in der Euro-Währung." ("TmpSaldovortragEw").</summary>
		public const String TmpSaldovortragEwFieldID = "TmpSaldovortragEw";

		/// <summary>Bezeichner der Datenzelle "Temporärer Saldovortrag in die Wirtschaftsperiode in der Fremd-Währung." ("TmpSaldovortragFw").</summary>
		public const String TmpSaldovortragFwFieldID = "TmpSaldovortragFw";

		/// <summary>Bezeichner der Datenzelle "Temporäre Info, dass der Kontotyp gedruckt wurde." ("TmpGedruckt").</summary>
		public const String TmpGedrucktFieldID = "TmpGedruckt";

		/// <summary>Bezeichner der Datenzelle "(technisch:) Timestamp (Versionsmerker) einer Zeile in der Tabelle" ("Timestamp").</summary>
		public const String TimestampFieldID = "Timestamp";

		#endregion

        #region Constructors
        /// <summary>
        /// Initialisiert eine neue Instanz der KontendruckItem-Klasse.
        /// </summary>
        public KontendruckItem() : base()
        {
        }
		
		/// <summary>
        /// Initialisiert eine neue Instanz der KontendruckItem-Klasse.
        /// </summary>
		public KontendruckItem(Int16 jahr, Int16 ktoTyp, String kto, Int16 journal, Int16 mandant) : base()
        {
			// The five values set here form the key used by Fetch, Delete and FindItem; an item
			// built this way carries no page or totals until they are assigned.
			this.Jahr = jahr;
			this.KtoTyp = ktoTyp;
			this.Kto = kto;
			this.Journal = journal;
			this.Mandant = mandant;
		}

        /// <summary>
        /// Initialisiert eine neue Instanz der KontendruckItem-Klasse.
        /// </summary>
        public KontendruckItem(KontendruckItem source) : base()
        {
			// Copies the field values of the source into this new instance, so later changes to
			// either instance go through its own field store.
			base.Clone(source);
		}
		
		#endregion
		
		#region Attributes
		/// <summary>ADBKTODR entstammt der Wirtschaftsperiode (Zweite 4 Ziffern der ADBGJD/M).</summary>
		public Int16 Jahr
		{
			get { return base.GetInt16(JahrFieldID); }
			set { this[JahrFieldID] = value; }
		}	
		
		/// <summary>Das (Haupt-)Konto ist vom Kontotyp 'reines Sachkonto' (Standardkonto des Buchungssatzes) (0) oder 'reines Debitorenkonto' (1), 'reines Kreditorenkonto' (2). (0/1/2)</summary>
		public Int16 KtoTyp
		{
			get { return base.GetInt16(KtoTypFieldID); }
			set { this[KtoTypFieldID] = value; }
		}	
		
		/// <summary>Kontonummer des Hauptkontos im Kontenumsatzjournal</summary>
		public String Kto
		{
			get { return base.GetString(KtoFieldID); }
			set { this[KtoFieldID] = value; }
		}	
		
		/// <summary>ADBKTODR steht im Kontenumsatzjournal mit der Nummer.  0=Kontenumsatzjournal, fortlaufend je Monat in der Wirtschaftsperiode.</summary>
		public Int16 Journal
		{
			get { return base.GetInt16(JournalFieldID); }
			set { this[JournalFieldID] = value; }
		}	
		
		/// <summary>ADBKTODR ist bearbeitet im Mandant.</summary>
		public Int16 Mandant
		{
			get { return base.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}	
		
		/// <summary>Seitennummer im Kontendruckjournal.</summary>
		public Int32? Seite
		{
			// A missing page number comes back as null here, while SeiteValue reads the same cell
			// through the non-nullable getter.
			get { return base.GetNullableInt32(SeiteFieldID); }
			set { this[SeiteFieldID] = value; }
		}	

		/// <summary>Seitennummer im Kontendruckjournal.</summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int32 SeiteValue
		{
			// Non-nullable view of Seite for code that needs a plain number; it is hidden from
			// data binding so bound grids show only the nullable property.
			get { return base.GetInt32(SeiteFieldID); }
		}	
		
		/// <summary>Summe der (Haupt-Konten)-Soll-Buchungen der Wirtschaftsperiode in der Euro-Währung.</summary>
		public Decimal? SollEw
		{
			// The nullable totals keep "not yet summed" apart from a real sum of zero; the
			// matching Value properties read the same cells without that distinction.
			get { return base.GetNullableDecimal(SollEwFieldID); }
			set { this[SollEwFieldID] = value; }
		}	

		/// <summary>Summe der (Haupt-Konten)-Soll-Buchungen der Wirtschaftsperiode in der Euro-Währung.</summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal SollEwValue
		{
			get { return base.GetDecimal(SollEwFieldID); }
		}	
		
		/// <summary>Summe der (Haupt-Konten)-Soll-Buchungen der Wirtschaftsperiode in der Fremd-Währung.</summary>
		public Decimal? SollFw
		{
			get { return base.GetNullableDecimal(SollFwFieldID); }
			set { this[SollFwFieldID] = value; }
		}	

		/// <summary>Summe der (Haupt-Konten)-Soll-Buchungen der Wirtschaftsperiode in der Fremd-Währung.</summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal SollFwValue
		{
			get { return base.GetDecimal(SollFwFieldID); }
		}	
		
		/// <summary>Summe der (Haupt-Konten)-Haben-Buchungen der Wirtschaftsperiode in der Euro-Währung.</summary>
		public Decimal? HabenEw
		{
			get { return base.GetNullableDecimal(HabenEwFieldID); }
			set { this[HabenEwFieldID] = value; }
		}	

		/// <summary>Summe der (Haupt-Konten)-Haben-Buchungen der Wirtschaftsperiode in der Euro-Währung.</summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal HabenEwValue
		{
			get { return base.GetDecimal(HabenEwFieldID); }
		}	
		
		/// <summary>Summe der (Haupt-Konten)-Haben-Buchungen der Wirtschaftsperiode in der Fremd-Währung.</summary>
		public Decimal? HabenFw
		{
			get { return base.GetNullableDecimal(HabenFwFieldID); }
			set { this[HabenFwFieldID] = value; }
		}	

		/// <summary>Summe der (Haupt-Konten)-Haben-Buchungen der Wirtschaftsperiode in der Fremd-Währung.</summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal HabenFwValue
		{
			get { return base.GetDecimal(HabenFwFieldID); }
		}	
		
		/// <summary>(Haupt-Konten)-Saldovortrag der Wirtschaftsperiode in der Euro-Währung.</summary>
		public Decimal? SaldovortragEw
		{
			get { return base.GetNullableDecimal(SaldovortragEwFieldID); }
			set { this[SaldovortragEwFieldID] = value; }
		}	

		/// <summary>(Haupt-Konten)-Saldovortrag der Wirtschaftsperiode in der Euro-Währung.</summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal SaldovortragEwValue
		{
			get { return base.GetDecimal(SaldovortragEwFieldID); }
		}	
		
		/// <summary>(Haupt-Konten)-Saldovortrag der Wirtschaftsperiode in der Fremd-Währung.</summary>
		public Decimal? SaldovortragFw
		{
			get { return base.GetNullableDecimal(SaldovortragFwFieldID); }
			set { this[SaldovortragFwFieldID] = value; }
		}	

		/// <summary>(Haupt-Konten)-Saldovortrag der Wirtschaftsperiode in der Fremd-Währung.</summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal SaldovortragFwValue
		{
			get { return base.GetDecimal(SaldovortragFwFieldID); }
		}	
		
		/// <summary>Temporäre Seitennummer im Kontendruck.</summary>
		public Int32? TmpSeite
		{
			// The Tmp fields hold working values of a print run beside the stored page and totals,
			// so a run can be compared with or carried over to the final fields.
			get { return base.GetNullableInt32(TmpSeiteFieldID); }
			set { this[TmpSeiteFieldID] = value; }
		}	

		/// <summary>Temporäre Seitennummer im Kontendruck.</summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int32 TmpSeiteValue
		{
			get { return base.GetInt32(TmpSeiteFieldID); }
		}	
		
		/// <summary>Temporäre Summe der Soll-Buchungen in der Wirtschaftsperiode in der Euro-Währung.</summary>
		public Decimal? TmpSollEw
		{
			get { return base.GetNullableDecimal(TmpSollEwFieldID); }
			set { this[TmpSollEwFieldID] = value; }
		}	

		/// <summary>Temporäre Summe der Soll-Buchungen in der Wirtschaftsperiode in der Euro-Währung.</summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal TmpSollEwValue
		{
			get { return base.GetDecimal(TmpSollEwFieldID); }
		}	
		
		/// <summary>Temporäre Summe der Soll-Buchungen in der Wirtschaftsperiode in der Fremd-Währung.</summary>
		public Decimal? TmpSollFw
		{
			get { return base.GetNullableDecimal(TmpSollFwFieldID); }
			set { this[TmpSollFwFieldID] = value; }
		}	

		/// <summary>Temporäre Summe der Soll-Buchungen in der Wirtschaftsperiode in der Fremd-Währung.</summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal TmpSollFwValue
		{
			get { return base.GetDecimal(TmpSollFwFieldID); }
		}	
		
		/// <summary>Temporäre Summe der Haben-Buchungen in der Wirtschaftsperiode in der Euro-Währung.</summary>
		public Decimal? TmpHabenEw
		{
			get { return base.GetNullableDecimal(TmpHabenEwFieldID); }
			set { this[TmpHabenEwFieldID] = value; }
		}	

		/// <summary>Temporäre Summe der Haben-Buchungen in der Wirtschaftsperiode in der Euro-Währung.</summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal TmpHabenEwValue
		{
			get { return base.GetDecimal(TmpHabenEwFieldID); }
		}	
		
		/// <summary>Temporäre Summe der Haben-Buchungen in der Wirtschaftsperiode in der Fremd-Währung.</summary>
		public Decimal? TmpHabenFw
		{
			get { return base.GetNullableDecimal(TmpHabenFwFieldID); }
			set { this[TmpHabenFwFieldID] = value; }
		}	

		/// <summary>Temporäre Summe der Haben-Buchungen in der Wirtschaftsperiode in der Fremd-Währung.</summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal TmpHabenFwValue
		{
			get { return base.GetDecimal(TmpHabenFwFieldID); }
		}	
		
		/// <summary>Temporärer Saldovortrag in die Wirtschaftsperiode in der Euro-Währung.</summary>
		public Decimal? TmpSaldovortragEw
		{
			get { return base.GetNullableDecimal(TmpSaldovortragEwFieldID); }
			set { this[TmpSaldovortragEwFieldID] = value; }
		}	

		/// <summary>Temporärer Saldovortrag in die Wirtschaftsperiode in der Euro-Währung.</summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal TmpSaldovortragEwValue
		{
			get { return base.GetDecimal(TmpSaldovortragEwFieldID); }
		}	
		
		/// <summary>Temporärer Saldovortrag in die Wirtschaftsperiode in der Fremd-Währung.</summary>
		public Decimal? TmpSaldovortragFw
		{
			get { return base.GetNullableDecimal(TmpSaldovortragFwFieldID); }
			set { this[TmpSaldovortragFwFieldID] = value; }
		}	

		/// <summary>Temporärer Saldovortrag in die Wirtschaftsperiode in der Fremd-Währung.</summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal TmpSaldovortragFwValue
		{
			get { return base.GetDecimal(TmpSaldovortragFwFieldID); }
		}	
		
		/// <summary>Temporäre Info, dass der Kontotyp gedruckt wurde.</summary>
		public Boolean TmpGedruckt
		{
			// The cell stores a short integer: any nonzero value reads as true, so both -1 and 1
			// in the table count as printed, and 0 reads as false.
			get { return Convert.ToBoolean(base.GetInt16(TmpGedrucktFieldID)); }
			set
			{
				if (value)
				{
					// True is written as -1, not 1, matching the convention of other flag cells
					// such as Planung where -1 marks the set state.
					this[TmpGedrucktFieldID] = (Int16)(-1);
				}
				else
				{
					this[TmpGedrucktFieldID] = (Int16)0;
				}
			}
		}	
		
		/// <summary>(technisch:) Timestamp (Versionsmerker) einer Zeile in der Tabelle</summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Byte[] Timestamp
		{
			// The row version is handed through as a byte array and is kept out of data binding so
			// it is not shown or edited in the user interface.
			get { return base.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}	
		#endregion
        
        #region Base Impl

        /// <inherited/>
        public override Type EntityType
        {
            get { return typeof(KontendruckItem); }
        }
        #endregion

        #region Custom Logic
		/// <remarks>
		/// Diese Methode dient der Anlage eines neuen Eintrages des Eintrags in der Kontendruck-Tabelle (ADBKTODR) unter Null-Überprüfung und Berücksichtigung ggf. zusätzlicher Buchhaltungs-Regeln. Außerdem arbeitet sie auf dem übergebenem Adapter ohne Transaktionsmanagement. 
		/// </remarks>
		public static KontendruckItem Create(IEntityAdapter adapter, Int16 jahr, Int16 ktoTyp, String kto, Int16 journal, Int16 mandant)
		{
            // Sets only the key fields and attaches the adapter; the row is not written here, and
            // no further checks run in this method.
            return new KontendruckItem(jahr, ktoTyp, kto, journal, mandant) { Adapter = adapter };
		}
		#endregion        
        #region Data Access Methods

		/// <remarks>
		/// Diese Methode dient der Beschaffung eines existierenden Eintrags des Eintrags in der Kontendruck-Tabelle (ADBKTODR). Außerdem arbeitet sie auf dem übergebenem Adapter ohne Transaktionsmanagement.
		/// </remarks>
        /// <returns>Ein Abbild eines existierenden Eintrags.</returns>
        public static KontendruckItem Fetch(IEntityAdapter adapter, Int16 jahr, Int16 ktoTyp, String kto, Int16 journal, Int16 mandant)
        {
            return Fetch(adapter, jahr, ktoTyp, kto, journal, mandant, false);
        }

		/// <remarks>
		/// Diese Methode dient der Beschaffung eines existierenden Eintrags des Eintrags in der Kontendruck-Tabelle (ADBKTODR). Außerdem arbeitet sie auf dem übergebenem Adapter ohne Transaktionsmanagement.
		/// </remarks>
		/// <returns>Ein Abbild eines existierenden Eintrags.</returns>
		public static KontendruckItem Fetch(IEntityAdapter adapter, Int16 jahr, Int16 ktoTyp, String kto, Int16 journal, Int16 mandant, bool uncommittedSnapshot)
		{ 
			QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // The clause order follows the key order of the constructor; all five parts are given,
            // so at most one row can match a full key.
            parameters.AddClauseParameter("Jahr", jahr);
			parameters.AddClauseParameter("KtoTyp", ktoTyp);
			parameters.AddClauseParameter("Kto", kto);
			parameters.AddClauseParameter("Journal", journal);
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		/// <remarks>
		/// Diese Methode dient der Beschaffung eines existierenden Eintrags des Eintrags in der Kontendruck-Tabelle (ADBKTODR). Außerdem arbeitet sie auf dem übergebenem Adapter ohne Transaktionsmanagement.
		/// </remarks>
		/// <returns>Ein Abbild eines existierenden Eintrags.</returns>
		public static KontendruckItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{ 
			// Runs on the given adapter without opening a transaction of its own, so the caller
			// decides whether the read is part of a larger unit of work.
			return adapter.Fetch<KontendruckItem>(parameters);
		}
		/// <remarks>
		/// Diese Methode dient der Löschung eines existierenden Eintrags in der Kontendruck-Tabelle (ADBKTODR). Außerdem arbeitet sie auf dem übergebenem Adapter ohne Transaktionsmanagement.
		/// </remarks>
		/// <returns>true, wenn der Eintrag gelöscht werden konnte; andernfalls false.</returns>
		public static bool Delete(IEntityAdapter adapter, Int16 jahr, Int16 ktoTyp, String kto, Int16 journal, Int16 mandant)
		{ 
			// A detached item holding only the key is enough to delete; it has no adapter and no
			// timestamp, so the delete goes by key alone.
			KontendruckItem temp = new KontendruckItem(jahr, ktoTyp, kto, journal, mandant);
			// Failure is reported as false instead of an exception, so callers must check the
			// result; a key that matches no row also ends here.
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
