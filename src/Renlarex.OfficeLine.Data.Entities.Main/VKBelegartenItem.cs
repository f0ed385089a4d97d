namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.ComponentModel;
	using System.Data;
	using Renlarex.OfficeLine.Data;

	/// <summary>
	/// Kontain das Formular-Objekt der Tabelle VKBelegarten.
	/// </summary>
	[Serializable]
	public class VKBelegartenItem : EntityItem
	{
		#region --- Field Ids -------------------------------------
		// Kennzeichen
		public const String KennzeichenFieldID = "Kennzeichen";
		// Erfassungsart
		public const String ErfassungsartFieldID = "Erfassungsart";
		// Bezeichnung
		public const String BezeichnungFieldID = "Bezeichnung";
		// BezeichnungReport
		public const String BezeichnungReportFieldID = "BezeichnungReport";
		// Nummernkreis
		public const String NummernkreisFieldID = "Nummernkreis";
		// NummernkreisArt
		public const String NummernkreisArtFieldID = "NummernkreisArt";
		// Gleichgewichtsstatistik
		public const String GleichgewichtsstatistikFieldID = "Gleichgewichtsstatistik";
		// IstInitialbeleg
		public const String IstInitialbelegFieldID = "IstInitialbeleg";
		// IstDialoganlage
		public const String IstDialoganlageFieldID = "IstDialoganlage";
		// IstSammelbeleg
		public const String IstSammelbelegFieldID = "IstSammelbeleg";
		// RoherloesModus
		public const String RoherloesModusFieldID = "RoherloesModus";
		// StatistikWirkungUmsatz
		public const String StatistikWirkungUmsatzFieldID = "StatistikWirkungUmsatz";
		// StatistikWirkungMenge
		public const String StatistikWirkungMengeFieldID = "StatistikWirkungMenge";
		// MitFibuUebergabe
		public const String MitFibuUebergabeFieldID = "MitFibuUebergabe";
		// FibuUebergabeMode
		public const String FibuUebergabeModeFieldID = "FibuUebergabeMode";
		// Disposition
		public const String DispositionFieldID = "Disposition";
		// DispositionWirkung
		public const String DispositionWirkungFieldID = "DispositionWirkung";
		// Lagerbuchung
		public const String LagerbuchungFieldID = "Lagerbuchung";
		// LagerbuchungWirkung
		public const String LagerbuchungWirkungFieldID = "LagerbuchungWirkung";
		// GGBestellt
		public const String GGBestelltFieldID = "GGBestellt";
		// GGBestelltWirkung
		public const String GGBestelltWirkungFieldID = "GGBestelltWirkung";
		// GGGeliefert
		public const String GGGeliefertFieldID = "GGGeliefert";
		// GGGeliefertWirkung
		public const String GGGeliefertWirkungFieldID = "GGGeliefertWirkung";
		// GGRetour
		public const String GGRetourFieldID = "GGRetour";
		// GGRetourWirkung
		public const String GGRetourWirkungFieldID = "GGRetourWirkung";
		// GGBerechnet
		public const String GGBerechnetFieldID = "GGBerechnet";
		// GGBerechnetWirkung
		public const String GGBerechnetWirkungFieldID = "GGBerechnetWirkung";
		// LBWPositiv
		public const String LBWPositivFieldID = "LBWPositiv";
		// LBWNegativ
		public const String LBWNegativFieldID = "LBWNegativ";
		// MEKBerechnung
		public const String MEKBerechnungFieldID = "MEKBerechnung";
		// MitNachweisPflicht
		public const String MitNachweisPflichtFieldID = "MitNachweisPflicht";
		// MitGueltigkeit
		public const String MitGueltigkeitFieldID = "MitGueltigkeit";
		// Archiv
		public const String ArchivFieldID = "Archiv";
		// Projekt
		public const String ProjektFieldID = "Projekt";
		// Editierbar
		public const String EditierbarFieldID = "Editierbar";
		// Option
		public const String OptionFieldID = "Option";
		// AnzeigeIndex
		public const String AnzeigeIndexFieldID = "AnzeigeIndex";
		// Timestamp
		public const String TimestampFieldID = "Timestamp";
		#endregion

		#region --- Construction -------------------------------------
		/// <summary>
		/// Erstellt ein neues Objekt der Klasse 'VKBelegarten'.
		/// </summary>
		public VKBelegartenItem()
		{
		}
		/// <summary>
		/// Erstellt ein neues Objekt der Klasse 'VKBelegarten'.
		/// </summary>
		/// <param name="kennzeichen">Primärschlüsselattribut Kennzeichen.</param>
		public VKBelegartenItem(String kennzeichen)
		{
			// Only the key is assigned here. All other fields stay unset until they are assigned
			// or the item is loaded through the adapter.
			this.Kennzeichen = kennzeichen;
		}
		/// <summary>
		/// Erstellt eine Kopie dieser Instanz der Klasse 'VKBelegarten'.
		/// </summary>
		/// <param name="source">Das zu kopierende Objekt.</param>
		public VKBelegartenItem(VKBelegartenItem source)
		{
			// Filling the new instance is left entirely to the base Clone. This constructor names
			// no fields itself, so adding a field to the class needs no change here.
			this.Clone(source);
		}
		#endregion

		#region --- Fields Access -------------------------------------
		/// <summary>
		/// Zugriff auf das Feld Kennzeichen.
		/// </summary>
		public String Kennzeichen
		{
			get
			{
				// Kennzeichen is the primary key. Create, both key-based Fetch overloads, Delete
				// and VKBelegartenSet.FindItem all match on KennzeichenFieldID, so renaming that
				// constant changes all of them at once.
				return this.GetString(KennzeichenFieldID);
			}
			set
			{
				this[KennzeichenFieldID] = value;
			}
		}
		/// <summary>
		/// Zugriff auf das Feld Erfassungsart.
		/// </summary>
		public Int16 Erfassungsart
		{
			get
			{
				return this.GetInt16(ErfassungsartFieldID);
			}
			set
			{
				this[ErfassungsartFieldID] = value;
			}
		}
		/// <summary>
		/// Zugriff auf das Feld Bezeichnung.
		/// </summary>
		public String Bezeichnung
		{
			get
			{
				// A missing value comes back as null here. BezeichnungValue reads the same column
				// through GetString for callers that want a plain String from the non-nullable
				// accessor.
				return this.GetNullableString(BezeichnungFieldID);
			}
			set
			{
				this[BezeichnungFieldID] = value;
			}
		}
		/// <summary>
		/// Zugriff auf das Feld 'Bezeichnung'. (Datenbindungsoption)
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public String BezeichnungValue
		{
			get
			{
				// This accessor is read-only and hidden from data binding and property browsing.
				// Bound views therefore show only the nullable Bezeichnung and not a second column
				// for the same field.
				return this.GetString(BezeichnungFieldID);
			}
		}
		/// <summary>
		/// Zugriff auf das Feld BezeichnungReport.
		/// </summary>
		public String BezeichnungReport
		{
			get
			{
				return this.GetNullableString(BezeichnungReportFieldID);
			}
			set
			{
				this[BezeichnungReportFieldID] = value;
			}
		}
		/// <summary>
		/// Zugriff auf das Feld 'BezeichnungReport'. (Datenbindungsoption)
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public String BezeichnungReportValue
		{
			get
			{
				return this.GetString(BezeichnungReportFieldID);
			}
		}
		/// <summary>
		/// Zugriff auf das Feld Nummernkreis.
		/// </summary>
		public String Nummernkreis
		{
			get
			{
				return this.GetNullableString(NummernkreisFieldID);
			}
			set
			{
				this[NummernkreisFieldID] = value;
			}
		}
		/// <summary>
		/// Zugriff auf das Feld 'Nummernkreis'. (Datenbindungsoption)
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public String NummernkreisValue
		{
			get
			{
				return this.GetString(NummernkreisFieldID);
			}
		}
		/// <summary>
		/// Zugriff auf das Feld NummernkreisArt.
		/// </summary>
		public System.Int16? NummernkreisArt
		{
			get
			{
				// Null means the column holds no value. NummernkreisArtValue reads the same field
				// through GetInt16 for code that needs a plain Int16.
				return this.GetNullableInt16(NummernkreisArtFieldID);
			}
			set
			{
				this[NummernkreisArtFieldID] = value;
			}
		}
		/// <summary>
		/// Zugriff auf das Feld 'NummernkreisArt'. (Datenbindungsoption)
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int16 NummernkreisArtValue
		{
			get
			{
				return this.GetInt16(NummernkreisArtFieldID);
			}
		}
		/// <summary>
		/// Zugriff auf das Feld Gleichgewichtsstatistik.
		/// </summary>
		public System.Int16? Gleichgewichtsstatistik
		{
			get
			{
				return this.GetNullableInt16(GleichgewichtsstatistikFieldID);
			}
			set
			{
				this[GleichgewichtsstatistikFieldID] = value;
			}
		}
		/// <summary>
		/// Zugriff auf das Feld 'Gleichgewichtsstatistik'. (Datenbindungsoption)
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int16 GleichgewichtsstatistikValue
		{
			get
			{
				return this.GetInt16(GleichgewichtsstatistikFieldID);
			}
		}
		/// <summary>
		/// Zugriff auf das Feld IstInitialbeleg.
		/// </summary>
		public Boolean IstInitialbeleg
		{
			get
			{
				// Convert.ToBoolean treats any non-zero Int16 as true. A stored 1 and a stored -1
				// both read as true, and 0 reads as false. So a row holding 1 comes back true, and
				// saving it through the setter rewrites the column as -1.
				return Convert.ToBoolean(this.GetInt16(IstInitialbelegFieldID));
			}
			set
			{
				// True is written as -1 and false as 0, never 1. Every Boolean property in this
				// class writes the same pair, so a new flag field should do the same to keep
				// stored values uniform.
				if (value) this[IstInitialbelegFieldID] = (short)-1;
				else this[IstInitialbelegFieldID] = (short)0;
			}
		}
		/// <summary>
		/// Zugriff auf das Feld IstDialoganlage.
		/// </summary>
		public Boolean IstDialoganlage
		{
			get
			{
				return Convert.ToBoolean(this.GetInt16(IstDialoganlageFieldID));
			}
			set
			{
				if (value) this[IstDialoganlageFieldID] = (short)-1;
				else this[IstDialoganlageFieldID] = (short)0;
			}
		}
		/// <summary>
		/// Zugriff auf das Feld IstSammelbeleg.
		/// </summary>
		public Boolean IstSammelbeleg
		{
			get
			{
				return Convert.ToBoolean(this.GetInt16(IstSammelbelegFieldID));
			}
			set
			{
				if (value) this[IstSammelbelegFieldID] = (short)-1;
				else this[IstSammelbelegFieldID] = (short)0;
			}
		}
		/// <summary>
		/// Zugriff auf das Feld RoherloesModus.
		/// </summary>
		public System.Int16? RoherloesModus
		{
			get
			{
				return this.GetNullableInt16(RoherloesModusFieldID);
			}
			set
			{
				this[RoherloesModusFieldID] = value;
			}
		}
		/// <summary>
		/// Zugriff auf das Feld 'RoherloesModus'. (Datenbindungsoption)
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int16 RoherloesModusValue
		{
			get
			{
				return this.GetInt16(RoherloesModusFieldID);
			}
		}
		/// <summary>
		/// Zugriff auf das Feld StatistikWirkungUmsatz.
		/// </summary>
		public System.Int16? StatistikWirkungUmsatz
		{
			get
			{
				return this.GetNullableInt16(StatistikWirkungUmsatzFieldID);
			}
			set
			{
				this[StatistikWirkungUmsatzFieldID] = value;
			}
		}
		/// <summary>
		/// Zugriff auf das Feld 'StatistikWirkungUmsatz'. (Datenbindungsoption)
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int16 StatistikWirkungUmsatzValue
		{
			get
			{
				return this.GetInt16(StatistikWirkungUmsatzFieldID);
			}
		}
		/// <summary>
		/// Zugriff auf das Feld StatistikWirkungMenge.
		/// </summary>
		public System.Int16? StatistikWirkungMenge
		{
			get
			{
				return this.GetNullableInt16(StatistikWirkungMengeFieldID);
			}
			set
			{
				this[StatistikWirkungMengeFieldID] = value;
			}
		}
		/// <summary>
		/// Zugriff auf das Feld 'StatistikWirkungMenge'. (Datenbindungsoption)
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int16 StatistikWirkungMengeValue
		{
			get
			{
				return this.GetInt16(StatistikWirkungMengeFieldID);
			}
		}
		/// <summary>
		/// Zugriff auf das Feld MitFibuUebergabe.
		/// </summary>
		public Boolean MitFibuUebergabe
		{
			get
			{
				return Convert.ToBoolean(this.GetInt16(MitFibuUebergabeFieldID));
			}
			set
			{
				if (value) this[MitFibuUebergabeFieldID] = (short)-1;
				else this[MitFibuUebergabeFieldID] = (short)0;
			}
		}
		/// <summary>
		/// Zugriff auf das Feld FibuUebergabeMode.
		/// </summary>
		public System.Int16? FibuUebergabeMode
		{
			get
			{
				return this.GetNullableInt16(FibuUebergabeModeFieldID);
			}
			set
			{
				this[FibuUebergabeModeFieldID] = value;
			}
		}
		/// <summary>
		/// Zugriff auf das Feld 'FibuUebergabeMode'. (Datenbindungsoption)
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int16 FibuUebergabeModeValue
		{
			get
			{
				return this.GetInt16(FibuUebergabeModeFieldID);
			}
		}
		/// <summary>
		/// Zugriff auf das Feld Disposition.
		/// </summary>
		public Boolean Disposition
		{
			get
			{
				return Convert.ToBoolean(this.GetInt16(DispositionFieldID));
			}
			set
			{
				if (value) this[DispositionFieldID] = (short)-1;
				else this[DispositionFieldID] = (short)0;
			}
		}
		/// <summary>
		/// Zugriff auf das Feld DispositionWirkung.
		/// </summary>
		public Int16 DispositionWirkung
		{
			get
			{
				// Unlike most Int16 fields in this class, the Wirkung fields are non-nullable and
				// have no Value twin. The setter accepts any Int16, and no range is checked in
				// this class.
				return this.GetInt16(DispositionWirkungFieldID);
			}
			set
			{
				this[DispositionWirkungFieldID] = value;
			}
		}
		/// <summary>
		/// Zugriff auf das Feld Lagerbuchung.
		/// </summary>
		public Boolean Lagerbuchung
		{
			get
			{
				return Convert.ToBoolean(this.GetInt16(LagerbuchungFieldID));
			}
			set
			{
				if (value) this[LagerbuchungFieldID] = (short)-1;
				else this[LagerbuchungFieldID] = (short)0;
			}
		}
		/// <summary>
		/// Zugriff auf das Feld LagerbuchungWirkung.
		/// </summary>
		public Int16 LagerbuchungWirkung
		{
			get
			{
				return this.GetInt16(LagerbuchungWirkungFieldID);
			}
			set
			{
				this[LagerbuchungWirkungFieldID] = value;
			}
		}
		/// <summary>
		/// Zugriff auf das Feld GGBestellt.
		/// </summary>
		public Boolean GGBestellt
		{
			get
			{
				return Convert.ToBoolean(this.GetInt16(GGBestelltFieldID));
			}
			set
			{
				if (value) this[GGBestelltFieldID] = (short)-1;
				else this[GGBestelltFieldID] = (short)0;
			}
		}
		/// <summary>
		/// Zugriff auf das Feld GGBestelltWirkung.
		/// </summary>
		public Int16 GGBestelltWirkung
		{
			get
			{
				return this.GetInt16(GGBestelltWirkungFieldID);
			}
			set
			{
				this[GGBestelltWirkungFieldID] = value;
			}
		}
		/// <summary>
		/// Zugriff auf das Feld GGGeliefert.
		/// </summary>
		public Boolean GGGeliefert
		{
			get
			{
				return Convert.ToBoolean(this.GetInt16(GGGeliefertFieldID));
			}
			set
			{
				if (value) this[GGGeliefertFieldID] = (short)-1;
				else this[GGGeliefertFieldID] = (short)0;
			}
		}
		/// <summary>
		/// Zugriff auf das Feld GGGeliefertWirkung.
		/// </summary>
		public Int16 GGGeliefertWirkung
		{
			get
			{
				return this.GetInt16(GGGeliefertWirkungFieldID);
			}
			set
			{
				this[GGGeliefertWirkungFieldID] = value;
			}
		}
		/// <summary>
		/// Zugriff auf das Feld GGRetour.
		/// </summary>
		public Boolean GGRetour
		{
			get
			{
				return Convert.ToBoolean(this.GetInt16(GGRetourFieldID));
			}
			set
			{
				if (value) this[GGRetourFieldID] = (short)-1;
				else this[GGRetourFieldID] = (short)0;
			}
		}
		/// <summary>
		/// Zugriff auf das Feld GGRetourWirkung.
		/// </summary>
		public Int16 GGRetourWirkung
		{
			get
			{
				return this.GetInt16(GGRetourWirkungFieldID);
			}
			set
			{
				this[GGRetourWirkungFieldID] = value;
			}
		}
		/// <summary>
		/// Zugriff auf das Feld GGBerechnet.
		/// </summary>
		public Boolean GGBerechnet
		{
			get
			{
				return Convert.ToBoolean(this.GetInt16(GGBerechnetFieldID));
			}
			set
			{
				if (value) this[GGBerechnetFieldID] = (short)-1;
				else this[GGBerechnetFieldID] = (short)0;
			}
		}
		/// <summary>
		/// Zugriff auf das Feld GGBerechnetWirkung.
		/// </summary>
		public Int16 GGBerechnetWirkung
		{
			get
			{
				return this.GetInt16(GGBerechnetWirkungFieldID);
			}
			set
			{
				this[GGBerechnetWirkungFieldID] = value;
			}
		}
		/// <summary>
		/// Zugriff auf das Feld LBWPositiv.
		/// </summary>
		public String LBWPositiv
		{
			get
			{
				return this.GetNullableString(LBWPositivFieldID);
			}
			set
			{
				this[LBWPositivFieldID] = value;
			}
		}
		/// <summary>
		/// Zugriff auf das Feld 'LBWPositiv'. (Datenbindungsoption)
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public String LBWPositivValue
		{
			get
			{
				return this.GetString(LBWPositivFieldID);
			}
		}
		/// <summary>
		/// Zugriff auf das Feld LBWNegativ.
		/// </summary>
		public String LBWNegativ
		{
			get
			{
				return this.GetNullableString(LBWNegativFieldID);
			}
			set
			{
				this[LBWNegativFieldID] = value;
			}
		}
		/// <summary>
		/// Zugriff auf das Feld 'LBWNegativ'. (Datenbindungsoption)
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public String LBWNegativValue
		{
			get
			{
				return this.GetString(LBWNegativFieldID);
			}
		}
		/// <summary>
		/// Zugriff auf das Feld MEKBerechnung.
		/// </summary>
		public Boolean MEKBerechnung
		{
			get
			{
				return Convert.ToBoolean(this.GetInt16(MEKBerechnungFieldID));
			}
			set
			{
				if (value) this[MEKBerechnungFieldID] = (short)-1;
				else this[MEKBerechnungFieldID] = (short)0;
			}
		}
		/// <summary>
		/// Zugriff auf das Feld MitNachweisPflicht.
		/// </summary>
		public Boolean MitNachweisPflicht
		{
			get
			{
				return Convert.ToBoolean(this.GetInt16(MitNachweisPflichtFieldID));
			}
			set
			{
				if (value) this[MitNachweisPflichtFieldID] = (short)-1;
				else this[MitNachweisPflichtFieldID] = (short)0;
			}
		}
		/// <summary>
		/// Zugriff auf das Feld MitGueltigkeit.
		/// </summary>
		public Boolean MitGueltigkeit
		{
			get
			{
				return Convert.ToBoolean(this.GetInt16(MitGueltigkeitFieldID));
			}
			set
			{
				if (value) this[MitGueltigkeitFieldID] = (short)-1;
				else this[MitGueltigkeitFieldID] = (short)0;
			}
		}
		/// <summary>
		/// Zugriff auf das Feld Archiv.
		/// </summary>
		public Boolean Archiv
		{
			get
			{
				return Convert.ToBoolean(this.GetInt16(ArchivFieldID));
			}
			set
			{
				if (value) this[ArchivFieldID] = (short)-1;
				else this[ArchivFieldID] = (short)0;
			}
		}
		/// <summary>
		/// Zugriff auf das Feld Projekt.
		/// </summary>
		public System.Int16? Projekt
		{
			get
			{
				return this.GetNullableInt16(ProjektFieldID);
			}
			set
			{
				this[ProjektFieldID] = value;
			}
		}
		/// <summary>
		/// Zugriff auf das Feld 'Projekt'. (Datenbindungsoption)
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int16 ProjektValue
		{
			get
			{
				return this.GetInt16(ProjektFieldID);
			}
		}
		/// <summary>
		/// Zugriff auf das Feld Editierbar.
		/// </summary>
		public Boolean Editierbar
		{
			get
			{
				return Convert.ToBoolean(this.GetInt16(EditierbarFieldID));
			}
			set
			{
				if (value) this[EditierbarFieldID] = (short)-1;
				else this[EditierbarFieldID] = (short)0;
			}
		}
		/// <summary>
		/// Zugriff auf das Feld Option.
		/// </summary>
		public System.Int32? Option
		{
			get
			{
				// Option is the only Int32 field in this class. OptionValue uses GetInt32 to
				// match, so changing the column width means changing both getters together.
				return this.GetNullableInt32(OptionFieldID);
			}
			set
			{
				this[OptionFieldID] = value;
			}
		}
		/// <summary>
		/// Zugriff auf das Feld 'Option'. (Datenbindungsoption)
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int32 OptionValue
		{
			get
			{
				return this.GetInt32(OptionFieldID);
			}
		}
		/// <summary>
		/// Zugriff auf das Feld AnzeigeIndex.
		/// </summary>
		public System.Int16? AnzeigeIndex
		{
			get
			{
				return this.GetNullableInt16(AnzeigeIndexFieldID);
			}
			set
			{
				this[AnzeigeIndexFieldID] = value;
			}
		}
		/// <summary>
		/// Zugriff auf das Feld 'AnzeigeIndex'. (Datenbindungsoption)
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int16 AnzeigeIndexValue
		{
			get
			{
				return this.GetInt16(AnzeigeIndexFieldID);
			}
		}
		/// <summary>
		/// Zugriff auf das Feld Timestamp.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Byte[] Timestamp
		{
			get
			{
				// Timestamp is hidden from data binding and property browsing and has no Value
				// twin. Both accessors deal with the raw byte array of the field.
				return this.GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}
		/// <summary>
		/// Ermittelt den Entity-Typ des Item-Objektes.
		/// </summary>
		public override Type EntityType
		{
			// This returns the item class itself. VKBelegartenSet reports the same type, so the
			// item and the set describe one entity type.
			get { return typeof(VKBelegartenItem); }
		}
		#endregion

		#region --- Methods -------------------------------------
		/// <summary>
		/// Erstellt ein neues 'VKBelegartenItem' an Hand der angegebenen Parameter.
		/// </summary>
		/// <param name="adapter">Ein EntityAdapter-Objekt.</param>
		/// <param name="kennzeichen">Primärschlüssel der Entity (Die Angabe dieses Parameters ist Pflicht).</param>
		public static VKBelegartenItem Create(IEntityAdapter adapter, String kennzeichen)
		{
			// This only builds an in-memory item with the key and adapter attached. Nothing is
			// read from or written to storage by this call, and every field but Kennzeichen is
			// left unset.
			return new VKBelegartenItem(kennzeichen) { Adapter = adapter };
		}
		/// <summary>
		/// Liefert die Instanz des 'VKBelegartenItem'-Objektes.
		/// </summary>
		/// <param name="adapter">Ein EntityAdapter-Objekt.</param>
		/// <param name="kennzeichen">Primärschlüssel der Entity (Die Angabe dieses Parameters ist Pflicht).</param>
		/// <returns>Eine Instanz der Klasse 'VKBelegartenItem'.</returns>
		public static VKBelegartenItem Fetch(IEntityAdapter adapter, String kennzeichen)
		{
			// This overload always uses false for uncommittedSnapshot. Use the three-argument
			// overload to choose otherwise.
			return VKBelegartenItem.Fetch(adapter, kennzeichen, false);
		}
		/// <summary>
		/// Liefert die Instanz des 'VKBelegartenItem'-Objektes.
		/// </summary>
		/// <param name="adapter">Ein EntityAdapter-Objekt.</param>
		/// <param name="kennzeichen">Primärschlüssel der Entity (Die Angabe dieses Parameters ist Pflicht).</param>
		/// <param name="uncommittedSnapshot">Flag welches aussagt, ob der Snapshot der Entity commited werden soll.</param>
		/// <returns>Eine Instanz der Klasse 'VKBelegartenItem'.</returns>
		public static VKBelegartenItem Fetch(IEntityAdapter adapter, String kennzeichen, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			// The snapshot flag is passed to the query unchanged. Nothing in this class reads it
			// again.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The key is the only clause, so the query matches on Kennzeichen alone. Because it is
			// the primary key, at most one row can match.
			parameters.AddClauseParameter(VKBelegartenItem.KennzeichenFieldID, kennzeichen);
			return VKBelegartenItem.Fetch(adapter, parameters);
		}
		/// <summary>
		/// Liefert die Instanz des 'VKBelegartenItem'-Objektes.
		/// </summary>
		/// <param name="adapter">Ein EntityAdapter-Objekt.</param>
		/// <param name="parameters">List of QueryParameters.</param>
		/// <returns>Eine Instanz der Klasse 'VKBelegartenItem'.</returns>
		public static VKBelegartenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Passing the item class as the generic argument makes the adapter return a single
			// item rather than a set. What comes back when no row matches is decided by the
			// adapter, not here.
			return adapter.Fetch<VKBelegartenItem>(parameters);
		}
		/// <summary>
		/// Löscht die Instanz des 'VKBelegartenItem'-Objektes.
		/// </summary>
		/// <param name="adapter">Ein EntityAdapter-Objekt.</param>
		/// <param name="kennzeichen">Primärschlüssel der Entity (Die Angabe dieses Parameters ist Pflicht).</param>
		/// <returns>True, wenn die Löschoperation erfolgreich ausgeführt wurde, sonst false.</returns>
		public static Boolean Delete(IEntityAdapter adapter, String kennzeichen)
		{
			// Deleting needs only the key, so a bare item carrying just Kennzeichen is built
			// instead of loading the row first. No other field, Timestamp included, is set on it.
			VKBelegartenItem item = new VKBelegartenItem(kennzeichen);
			// A failed delete is reduced to false through IsSucceeded, and the reason is dropped
			// here. Callers that need the failure details must call TryDelete on the adapter
			// themselves.
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion

		#region --- OnUpdate-Overrides -------------------------------------
		/// <summary>
		/// Erlaubt den untergeordneten Entities ihre eigenen constrainten Werte zu aktualisieren.
		/// Sie werden nach erfolgter Persistierung aufgerufen. 
		/// </summary>
		/// <param name="childEntity">Das untergeordnete Element.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion

	}
}
