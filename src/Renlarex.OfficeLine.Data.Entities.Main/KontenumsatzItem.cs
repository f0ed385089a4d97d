using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Entität des Eintrags in der Kontenumsatz-Tabelle (ADBKTOUM).
    /// </summary>
    [Serializable]
    public class KontenumsatzItem : EntityItem
    {
		#region Rule IDs and Field IDs
		/// <summary>Bezeichner der Datenzelle "Kontonummer - das Konto ist im Kontenstamm gespeichert." ("Kto").</summary>
		public const String KtoFieldID = "Kto";

		/// <summary>Bezeichner der Datenzelle "Jahr und Monat als YYYYMM" ("Periode").</summary>
		public const String PeriodeFieldID = "Periode";

		/// <summary>Bezeichner der Datenzelle "Nummer der Wirtschaftswährung, wie im Währungsstamm definiert.  Die zulässigen WKzu sind im Währungsstamm definiert.  Für jede Währung muss ein Eintrag vorhanden sein.  Der WKz R wie Rubel war in der DO als Basis anstatt E wie Euro. Die Programme erzeugen aber bei der WKz 30 wenn die WKz 'frei' ist.  Also nichts mehr in die Richtung 254 ändern, keine Standard-WKz ist unterstützt." ("WKz").</summary>
		public const String WKzFieldID = "WKz";

		/// <summary>Bezeichner der Datenzelle "Die Buchung im ganzen Jahr ist eine Anlagenbuchung.  In der Datenzelle ist gespeichert: 0: Buchung war keine Anlagenbuchung 1: Buchung war eine Anlagenbuchung" ("Anlagenbuchung").</summary>
		public const String AnlagenbuchungFieldID = "Anlagenbuchung";

		/// <summary>Bezeichner der Datenzelle "In der Datenzelle ist gespeichert:  -1 für eine Planungsbuchung (0 für eine reale Buchung)." ("Planung").</summary>
		public const String PlanungFieldID = "Planung";

		/// <summary>Bezeichner der Datenzelle "Das Konto ist vom Kontotyp 'reines Sachkonto' (Standardkonto des Buchungssatzes) (0) oder 'reines Debitorenkonto' (1), 'reines Kreditorenkonto' (2). (0/1/2)" ("KtoTyp").</summary>
		public const String KtoTypFieldID = "KtoTyp";

		/// <summary>Bezeichner der Datenzelle "Der Kontenumsatz entstammt dem Mandant." ("Mandant").</summary>
		public const String MandantFieldID = "Mandant";

		/// <summary>Bezeichner der Datenzelle "Der Kontenumsatz ist im Kontenumsatzjournal gespeichert mit dieser Nr." ("Journal").</summary>
		public const String JournalFieldID = "Journal";

		/// <summary>Bezeichner der Datenzelle "Kontenumsatz, Jahr" ("Jahr").</summary>
		public const String JahrFieldID = "Jahr";

		/// <summary>Bezeichner der Datenzelle "Kontenumsatz, Soll-Summe in der Euro-Währung" ("SollEw").</summary>
		public const String SollEwFieldID = "SollEw";

		/// <summary>Bezeichner der Datenzelle "Kontenumsatz, Soll-Summe in der Fremd-Währung" ("SollFw").</summary>
		public const String SollFwFieldID = "SollFw";

		/// <summary>Bezeichner der Datenzelle "Kontenumsatz, Haben-Summe in der Euro-Währung" ("HabenEw").</summary>
		public const String HabenEwFieldID = "HabenEw";

		/// <summary>Bezeichner der Datenzelle "Kontenumsatz, Haben-Summe in der Fremd-Währung" ("HabenFw").</summary>
		public const String HabenFwFieldID = "HabenFw";

		/// <summary>Bezeichner der Datenzelle "Kontenumsatz, Saldovortrag in Euro (Saldo im Vormonat) " ("SaldovortragEw").</summary>
		public const String SaldovortragEwFieldID = "SaldovortragEw";

		/// <summary>Bezeichner der Datenzelle "Kontenumsatz, Saldovortrag in der Fremd-Währung (Saldo im Vormonat) " ("SaldovortragFw").</summary>
		public const String SaldovortragFwFieldID = "SaldovortragFw";

		/// <summary>Bezeichner der Datenzelle "Timestamp" ("Timestamp").</summary>
		public const String TimestampFieldID = "Timestamp";

		#endregion

        #region Constructors
        /// <summary>
        /// Initialisiert eine neue Instanz der KontenumsatzItem-Klasse.
        /// </summary>
        public KontenumsatzItem() : base()
        {
        }
		
		/// <summary>
        /// Initialisiert eine neue Instanz der KontenumsatzItem-Klasse.
        /// </summary>
		public KontenumsatzItem(String kto, Int32 periode, String wKz, Int16 anlagenbuchung, Int16 planung, Int16 ktoTyp, Int16 mandant, Int16 journal) : base()
        {
			// These eight values make up the full key of a turnover row; Jahr and the amounts stay
			// unset and read as null until assigned.
			this.Kto = kto;
			// Periode packs year and month into one number, for example March 2021 is 202103, so
			// sorting by it keeps periods in time order.
			this.Periode = periode;
			this.WKz = wKz;
			this.Anlagenbuchung = anlagenbuchung;
			this.Planung = planung;
			this.KtoTyp = ktoTyp;
			this.Mandant = mandant;
			this.Journal = journal;
		}

        /// <summary>
        /// Initialisiert eine neue Instanz der KontenumsatzItem-Klasse.
        /// </summary>
        public KontenumsatzItem(KontenumsatzItem source) : base()
        {
			// Copies all field values of the source, including key and amounts, into this new
			// instance.
			base.Clone(source);
		}
		
		#endregion
		
		#region Attributes
		/// <summary>Kontonummer - das Konto ist im Kontenstamm gespeichert.</summary>
		public String Kto
		{
			get { return base.GetString(KtoFieldID); }
			set { this[KtoFieldID] = value; }
		}	
		
		/// <summary>Jahr und Monat als YYYYMM</summary>
		public Int32 Periode
		{
			// Stored as a plain integer: 202103 / 100 gives the year 2021 and 202103 % 100 gives
			// the month 3.
			get { return base.GetInt32(PeriodeFieldID); }
			set { this[PeriodeFieldID] = value; }
		}	
		
		/// <summary>Nummer der Wirtschaftswährung, wie im Währungsstamm definiert.  Die zulässigen WKzu sind im Währungsstamm definiert.  Für jede Währung muss ein Eintrag vorhanden sein.  Der WKz R wie Rubel war in der DO als Basis anstatt E wie Euro. Die Programme erzeugen aber bei der WKz 30 wenn die WKz 'frei' ist.  Also nichts mehr in die Richtung 254 ändern, keine Standard-WKz ist unterstützt.</summary>
		public String WKz
		{
			// The currency code is part of the key, so the same account and period have a separate
			// row per currency.
			get { return base.GetString(WKzFieldID); }
			set { this[WKzFieldID] = value; }
		}	
		
		/// <summary>Die Buchung im ganzen Jahr ist eine Anlagenbuchung.  In der Datenzelle ist gespeichert: 0: Buchung war keine Anlagenbuchung 1: Buchung war eine Anlagenbuchung</summary>
		public Int16 Anlagenbuchung
		{
			get { return base.GetInt16(AnlagenbuchungFieldID); }
			set { this[AnlagenbuchungFieldID] = value; }
		}	
		
		/// <summary>In der Datenzelle ist gespeichert:  -1 für eine Planungsbuchung (0 für eine reale Buchung).</summary>
		public Int16 Planung
		{
			// Held as a short integer rather than a flag: -1 marks a planning entry and 0 a real
			// one, and both may exist side by side under the same other key parts.
			get { return base.GetInt16(PlanungFieldID); }
			set { this[PlanungFieldID] = value; }
		}	
		
		/// <summary>Das Konto ist vom Kontotyp 'reines Sachkonto' (Standardkonto des Buchungssatzes) (0) oder 'reines Debitorenkonto' (1), 'reines Kreditorenkonto' (2). (0/1/2)</summary>
		public Int16 KtoTyp
		{
			get { return base.GetInt16(KtoTypFieldID); }
			set { this[KtoTypFieldID] = value; }
		}	
		
		/// <summary>Der Kontenumsatz entstammt dem Mandant.</summary>
		public Int16 Mandant
		{
			get { return base.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}	
		
		/// <summary>Der Kontenumsatz ist im Kontenumsatzjournal gespeichert mit dieser Nr.</summary>
		public Int16 Journal
		{
			get { return base.GetInt16(JournalFieldID); }
			set { this[JournalFieldID] = value; }
		}	
		
		/// <summary>Kontenumsatz, Jahr</summary>
		public Int16? Jahr
		{
			// Unlike Periode the year is not part of the key and may be null; JahrValue reads the
			// same cell through the non-nullable getter.
			get { return base.GetNullableInt16(JahrFieldID); }
			set { this[JahrFieldID] = value; }
		}	

		/// <summary>Kontenumsatz, Jahr</summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int16 JahrValue
		{
			get { return base.GetInt16(JahrFieldID); }
		}	
		
		/// <summary>Kontenumsatz, Soll-Summe in der Euro-Währung</summary>
		public Decimal? SollEw
		{
			get { return base.GetNullableDecimal(SollEwFieldID); }
			set { this[SollEwFieldID] = value; }
		}	

		/// <summary>Kontenumsatz, Soll-Summe in der Euro-Währung</summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal SollEwValue
		{
			get { return base.GetDecimal(SollEwFieldID); }
		}	
		
		/// <summary>Kontenumsatz, Soll-Summe in der Fremd-Währung</summary>
		public Decimal? SollFw
		{
			get { return base.GetNullableDecimal(SollFwFieldID); }
			set { this[SollFwFieldID] = value; }
		}	

		/// <summary>Kontenumsatz, Soll-Summe in der Fremd-Währung</summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal SollFwValue
		{
			get { return base.GetDecimal(SollFwFieldID); }
		}	
		
		/// <summary>Kontenumsatz, Haben-Summe in der Euro-Währung</summary>
		public Decimal? HabenEw
		{
			get { return base.GetNullableDecimal(HabenEwFieldID); }
			set { this[HabenEwFieldID] = value; }
		}	

		/// <summary>Kontenumsatz, Haben-Summe in der Euro-Währung</summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal HabenEwValue
		{
			get { return base.GetDecimal(HabenEwFieldID); }
		}	
		
		/// <summary>Kontenumsatz, Haben-Summe in der Fremd-Währung</summary>
		public Decimal? HabenFw
		{
			get { return base.GetNullableDecimal(HabenFwFieldID); }
			set { this[HabenFwFieldID] = value; }
		}	

		/// <summary>Kontenumsatz, Haben-Summe in der Fremd-Währung</summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal HabenFwValue
		{
			get { return base.GetDecimal(HabenFwFieldID); }
		}	
		
		/// <summary>Kontenumsatz, Saldovortrag in Euro (Saldo im Vormonat) </summary>
		public Decimal? SaldovortragEw
		{
			// The carried-over balance is kept per row in both the base and the foreign currency,
			// so each currency row can be read on its own.
			get { return base.GetNullableDecimal(SaldovortragEwFieldID); }
			set { this[SaldovortragEwFieldID] = value; }
		}	

		/// <summary>Kontenumsatz, Saldovortrag in Euro (Saldo im Vormonat) </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal SaldovortragEwValue
		{
			get { return base.GetDecimal(SaldovortragEwFieldID); }
		}	
		
		/// <summary>Kontenumsatz, Saldovortrag in der Fremd-Währung (Saldo im Vormonat) </summary>
		public Decimal? SaldovortragFw
		{
			get { return base.GetNullableDecimal(SaldovortragFwFieldID); }
			set { this[SaldovortragFwFieldID] = value; }
		}	

		/// <summary>Kontenumsatz, Saldovortrag in der Fremd-Währung (Saldo im Vormonat) </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal SaldovortragFwValue
		{
			get { return base.GetDecimal(SaldovortragFwFieldID); }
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
            get { return typeof(KontenumsatzItem); }
        }
        #endregion

        #region Custom Logic
		/// <remarks>
		/// Diese Methode dient der Anlage eines neuen Eintrages des Eintrags in der Kontenumsatz-Tabelle (ADBKTOUM) unter Null-Überprüfung und Berücksichtigung ggf. zusätzlicher Buchhaltungs-Regeln. Außerdem arbeitet sie auf dem übergebenem Adapter ohne Transaktionsmanagement. 
		/// </remarks>
		public static KontenumsatzItem Create(IEntityAdapter adapter, String kto, Int32 periode, String wKz, Int16 anlagenbuchung, Int16 planung, Int16 ktoTyp, Int16 mandant, Int16 journal)
		{
            // Only creates the object with key and adapter; nothing is written to the table by
            // this method.
            return new KontenumsatzItem(kto, periode, wKz, anlagenbuchung, planung, ktoTyp, mandant, journal) { Adapter = adapter };
		}
		#endregion        
        #region Data Access Methods

		/// <remarks>
		/// Diese Methode dient der Beschaffung eines existierenden Eintrags des Eintrags in der Kontenumsatz-Tabelle (ADBKTOUM). Außerdem arbeitet sie auf dem übergebenem Adapter ohne Transaktionsmanagement.
		/// </remarks>
        /// <returns>Ein Abbild eines existierenden Eintrags.</returns>
        public static KontenumsatzItem Fetch(IEntityAdapter adapter, String kto, Int32 periode, String wKz, Int16 anlagenbuchung, Int16 planung, Int16 ktoTyp, Int16 mandant, Int16 journal)
        {
            return Fetch(adapter, kto, periode, wKz, anlagenbuchung, planung, ktoTyp, mandant, journal, false);
        }

		/// <remarks>
		/// Diese Methode dient der Beschaffung eines existierenden Eintrags des Eintrags in der Kontenumsatz-Tabelle (ADBKTOUM). Außerdem arbeitet sie auf dem übergebenem Adapter ohne Transaktionsmanagement.
		/// </remarks>
		/// <returns>Ein Abbild eines existierenden Eintrags.</returns>
		public static KontenumsatzItem Fetch(IEntityAdapter adapter, String kto, Int32 periode, String wKz, Int16 anlagenbuchung, Int16 planung, Int16 ktoTyp, Int16 mandant, Int16 journal, bool uncommittedSnapshot)
		{ 
			QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // All eight key parts are required; leaving one out would need the overload taking a
            // parameter list.
            parameters.AddClauseParameter("Kto", kto);
			parameters.AddClauseParameter("Periode", periode);
			parameters.AddClauseParameter("WKz", wKz);
			parameters.AddClauseParameter("Anlagenbuchung", anlagenbuchung);
			parameters.AddClauseParameter("Planung", planung);
			parameters.AddClauseParameter("KtoTyp", ktoTyp);
			parameters.AddClauseParameter("Mandant", mandant);
			parameters.AddClauseParameter("Journal", journal);
			return Fetch(adapter, parameters);
		}

		/// <remarks>
		/// Diese Methode dient der Beschaffung eines existierenden Eintrags des Eintrags in der Kontenumsatz-Tabelle (ADBKTOUM). Außerdem arbeitet sie auf dem übergebenem Adapter ohne Transaktionsmanagement.
		/// </remarks>
		/// <returns>Ein Abbild eines existierenden Eintrags.</returns>
		public static KontenumsatzItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{ 
			return adapter.Fetch<KontenumsatzItem>(parameters);
		}
		/// <remarks>
		/// Diese Methode dient der Löschung eines existierenden Eintrags in der Kontenumsatz-Tabelle (ADBKTOUM). Außerdem arbeitet sie auf dem übergebenem Adapter ohne Transaktionsmanagement.
		/// </remarks>
		/// <returns>true, wenn der Eintrag gelöscht werden konnte; andernfalls false.</returns>
		public static bool Delete(IEntityAdapter adapter, String kto, Int32 periode, String wKz, Int16 anlagenbuchung, Int16 planung, Int16 ktoTyp, Int16 mandant, Int16 journal)
		{ 
			// A key-only item is used for deletion; the method returns false instead of throwing
			// when the delete does not succeed.
			KontenumsatzItem temp = new KontenumsatzItem(kto, periode, wKz, anlagenbuchung, planung, ktoTyp, mandant, journal);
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
