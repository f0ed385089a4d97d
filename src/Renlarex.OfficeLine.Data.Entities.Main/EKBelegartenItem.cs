using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	///  Definition der Belegarten im Einkauf
	/// </summary>
	[Serializable]
	public class EKBelegartenItem : EntityItem
	{
		/// <summary>
		/// Parameterless constructor for the data layer and serialization. Kennzeichen stays unset.
		/// </summary>
		public EKBelegartenItem() : base()
		{
		}

		/// <summary>
		/// Initialisiert die Instanz.
		/// </summary>
		/// <param name="kennzeichen">Ein Text-String mit dem Wert für die Eigenschaft Kennzeichen.</param>
		public EKBelegartenItem(string kennzeichen) : base()
		{
			// Only the key is set. This is enough for Delete and for Create, which fills the other
			// columns later.
			this.Kennzeichen = kennzeichen;
		}

		/// <summary>
		/// Clont respektive kopiert die Daten in das <see cref="EKBelegartenItem"/>-Objekt anhand des Paramters '<paramref name="source"/>'.
		/// </summary>
		/// <param name="source">Ein <see cref="EKBelegartenItem"/>-Objekt. Darin enthalten sind die Daten, welche ins  <see cref="EKBelegartenItem"/>-Objekt rein geladen sollen.</param>
		public EKBelegartenItem(EKBelegartenItem source) : base()
		{
			// Copies every column from source through the base Clone.
			Clone(source);
		}

		/// <summary>
		/// Kennzeichen: ELSTER-Kennzeichen *PM(ID)
		/// </summary>
		/// <value>Der Wert hat bis zu 4 Zeichen Länge. Der Wert wird als <see cref="String"/> behandelt und zurückgegeben. Alle am Anfang und am Ende stehende Leerzeichen werden abgeschnitten.</value>
		public string Kennzeichen
		{
			get
			{
				// Kennzeichen is the key (up to 4 characters), so it is read with the non-nullable
				// string getter. Fetch, Delete and FindItem all match on it.
				return base.GetString(KennzeichenFieldID);
			}
			set
			{
				this[KennzeichenFieldID] = value;
			}
		}

		/// <summary>
		/// Erfassungsart: Erfassungsart: 0/1/2/3/-1/-2
		/// </summary>
		/// <value>Der Wert wird als <see cref="Int16"/> behandelt und zurückgegeben.</value>
		public short Erfassungsart
		{
			get
			{
				// Not nullable. Its summary lists 0, 1, 2, 3, -1 and -2 as the allowed codes, so
				// negative values are valid here.
				return base.GetInt16(ErfassungsartFieldID);
			}
			set
			{
				this[ErfassungsartFieldID] = value;
			}
		}

		/// <summary>
		/// Bezeichnung: Bezeichnung *NN
		/// </summary>
		/// <value>Der Wert hat bis zu 50 Zeichen Länge. Der Wert kann Null sein. Der Wert wird als <see cref="String"/> behandelt und zurückgegeben. Alle am Anfang und am Ende stehende Leerzeichen werden abgeschnitten.</value>
		public string Bezeichnung
		{
			get
			{
				// Marked not-null in its summary while the property is nullable. The database
				// rejects a missing value on write.
				return base.GetNullableString(BezeichnungFieldID);
			}
			set
			{
				this[BezeichnungFieldID] = value;
			}
		}

		/// <summary>
		/// Bezeichnung: Bezeichnung *NN
		/// </summary>
		/// <value>
		/// Der Wert wird nicht in die Ressourcen geschrieben und somit nicht an irgendwo angezeigt.
		/// Der Wert kann Null sein. Der Wert wird als <see cref="String"/> behandelt und als Standard-Wert, beim Lesen, wird Nothing oder String.Empty zurückgegeben. Alle am Anfang und am Ende stehende Leerzeichen werden abgeschnitten.
		/// Wenn der Wert aktualisiert wird, dann erfolgt die Prüfung erst via Trigger auf dem SQL Server.
		/// </value>
		/// <remarks>Der Wert hat bis zu 50 Zeichen Länge.</remarks>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string BezeichnungValue
		{
			// Read-only counterpart of Bezeichnung.
			get { return base.GetString(BezeichnungFieldID); }
		}

		/// <summary>
		/// BezeichnungReport: Bezeichnung im Report/Formular
		/// </summary>
		/// <value>Der Wert hat bis zu 50 Zeichen Länge. Der Wert kann Null sein. Der Wert wird als <see cref="String"/> behandelt und zurückgegeben. Alle am Anfang und am Ende stehende Leerzeichen werden abgeschnitten.</value>
		public string BezeichnungReport
		{
			get
			{
				// Text for reports and forms, up to 50 characters. Kept separate from Bezeichnung
				// so the two may differ.
				return base.GetNullableString(BezeichnungReportFieldID);
			}
			set
			{
				this[BezeichnungReportFieldID] = value;
			}
		}

		/// <summary>
		/// BezeichnungReport: Bezeichnung im Report/Formular
		/// </summary>
		/// <value>
		/// Der Wert wird nicht in die Ressourcen geschrieben und somit nicht an irgendwo angezeigt.
		/// Der Wert kann Null sein. Der Wert wird als <see cref="String"/> behandelt und als Standard-Wert, beim Lesen, wird Nothing oder String.Empty zurückgegeben. Alle am Anfang und am Ende stehende Leerzeichen werden abgeschnitten.
		/// Wenn der Wert aktualisiert wird, dann erfolgt die Prüfung erst via Trigger auf dem SQL Server.
		/// </value>
		/// <remarks>Der Wert hat bis zu 50 Zeichen Länge.</remarks>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string BezeichnungReportValue
		{
			// Read-only counterpart of BezeichnungReport.
			get { return base.GetString(BezeichnungReportFieldID); }
		}

		/// <summary>
		/// Nummernkreis: Nummernkreis zur Nummernvergabe
		/// </summary>
		/// <value>Der Wert hat bis zu 1 Zeichen Länge. Der Wert kann Null sein. Der Wert wird als <see cref="String"/> behandelt und zurückgegeben. Alle am Anfang und am Ende stehende Leerzeichen werden abgeschnitten.</value>
		public string Nummernkreis
		{
			get
			{
				// A single character that selects the number range used when numbers are assigned.
				return base.GetNullableString(NummernkreisFieldID);
			}
			set
			{
				this[NummernkreisFieldID] = value;
			}
		}

		/// <summary>
		/// Nummernkreis: Nummernkreis zur Nummernvergabe
		/// </summary>
		/// <value>
		/// Der Wert wird nicht in die Ressourcen geschrieben und somit nicht an irgendwo angezeigt.
		/// Der Wert kann Null sein. Der Wert wird als <see cref="String"/> behandelt und als Standard-Wert, beim Lesen, wird Nothing oder String.Empty zurückgegeben. Alle am Anfang und am Ende stehende Leerzeichen werden abgeschnitten.
		/// Wenn der Wert aktualisiert wird, dann erfolgt die Prüfung erst via Trigger auf dem SQL Server.
		/// </value>
		/// <remarks>Der Wert hat bis zu 1 Zeichen Länge.</remarks>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string NummernkreisValue
		{
			// Read-only counterpart of Nummernkreis.
			get { return base.GetString(NummernkreisFieldID); }
		}

		/// <summary>
		/// NummernkreisArt: Art des Nummernkreises (willk 0, manuell 1)
		/// </summary>
		/// <value>Der Wert wird als <see cref="Int16"/> behandelt und zurückgegeben. Der Wert kann Null sein.</value>
		public short? NummernkreisArt
		{
			get
			{
				// Its summary lists 0 and 1 as the codes. A missing value reads as null here and
				// as 0 in NummernkreisArtValue, so the two are indistinguishable there.
				return base.GetNullableInt16(NummernkreisArtFieldID);
			}
			set
			{
				this[NummernkreisArtFieldID] = value;
			}
		}

		/// <summary>
		/// NummernkreisArt: Art des Nummernkreises (willk 0, manuell 1)
		/// </summary>
		/// <value>
		/// Der Wert wird nicht in die Ressourcen geschrieben und somit nicht an irgendwo angezeigt.
		/// Der Wert wird wird als <see cref="Int16"/> behandelt und als Standard-Wert, beim Lesen, wird 0 zurückgegeben.
		/// Wenn der Wert aktualisiert wird, dann erfolgt die Prüfung erst via Trigger auf dem SQL Server.
		/// </value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short NummernkreisArtValue
		{
			// Non-nullable view of NummernkreisArt.
			get { return base.GetInt16(NummernkreisArtFieldID); }
		}

		/// <summary>
		/// Gleichgewichtsstatistik: Gleichgewichtsstatistik buchen (0 keine, 1 Bestellt und Geliefert, 2 Geliefert und Berechnet)
		/// </summary>
		/// <value>Der Wert wird als <see cref="Int16"/> behandelt und zurückgegeben. Der Wert kann Null sein.</value>
		public short? Gleichgewichtsstatistik
		{
			get
			{
				// Its summary lists 0, 1 and 2 as the codes. The detailed per-stage switches are
				// the GG flags further down.
				return base.GetNullableInt16(GleichgewichtsstatistikFieldID);
			}
			set
			{
				this[GleichgewichtsstatistikFieldID] = value;
			}
		}

		/// <summary>
		/// Gleichgewichtsstatistik: Gleichgewichtsstatistik buchen (0 keine, 1 Bestellt und Geliefert, 2 Geliefert und Berechnet)
		/// </summary>
		/// <value>
		/// Der Wert wird nicht in die Ressourcen geschrieben und somit nicht an irgendwo angezeigt.
		/// Der Wert wird wird als <see cref="Int16"/> behandelt und als Standard-Wert, beim Lesen, wird 0 zurückgegeben.
		/// Wenn der Wert aktualisiert wird, dann erfolgt die Prüfung erst via Trigger auf dem SQL Server.
		/// </value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short GleichgewichtsstatistikValue
		{
			// Non-nullable view of Gleichgewichtsstatistik.
			get { return base.GetInt16(GleichgewichtsstatistikFieldID); }
		}

		/// <summary>
		/// IstInitialbeleg: Ist Initialbeleg
		/// </summary>
		/// <value>Der Wert wird als <see cref="Boolean"/> behandelt und zurückgegeben.</value>
		public bool IstInitialbeleg
		{
			get
			{
				// Stored as a 16-bit number; any non-zero value reads as true.
				return Convert.ToBoolean(base.GetInt16(IstInitialbelegFieldID));
			}
			set
			{
				// true is stored as -1 and false as 0, the same encoding used by every flag in
				// this class.
				if (value)
				{
					this[IstInitialbelegFieldID] = (short) - 1;
				}
				else
				{
					this[IstInitialbelegFieldID] = (short) 0;
				}
			}
		}

		/// <summary>
		/// IstDialoganlage: Ist Dialoganlage(Nummernvergabe bei Neuanlage)
		/// </summary>
		/// <value>Der Wert wird als <see cref="Boolean"/> behandelt und zurückgegeben.</value>
		public bool IstDialoganlage
		{
			get
			{
				// Same -1/0 encoding. Its summary links this flag to number assignment when a
				// record is created.
				return Convert.ToBoolean(base.GetInt16(IstDialoganlageFieldID));
			}
			set
			{
				if (value)
				{
					this[IstDialoganlageFieldID] = (short) - 1;
				}
				else
				{
					this[IstDialoganlageFieldID] = (short) 0;
				}
			}
		}

		/// <summary>
		/// IstSammelbeleg: Ist Sammelbeleg
		/// </summary>
		/// <value>Der Wert wird als <see cref="Boolean"/> behandelt und zurückgegeben.</value>
		public bool IstSammelbeleg
		{
			get
			{
				// Same -1/0 encoding as the other flags.
				return Convert.ToBoolean(base.GetInt16(IstSammelbelegFieldID));
			}
			set
			{
				if (value)
				{
					this[IstSammelbelegFieldID] = (short) - 1;
				}
				else
				{
					this[IstSammelbelegFieldID] = (short) 0;
				}
			}
		}

		/// <summary>
		/// StatistikWirkungUmsatz: Statistikwirkung auf Umsatz (0 Standard, 1 keine Wirkung, 2 Ausschlusswirkung)
		/// </summary>
		/// <value>Der Wert wird als <see cref="Int16"/> behandelt und zurückgegeben. Der Wert kann Null sein.</value>
		public short? StatistikWirkungUmsatz
		{
			get
			{
				// Its summary lists 0, 1 and 2 as the codes. The same codes apply to
				// StatistikWirkungMenge.
				return base.GetNullableInt16(StatistikWirkungUmsatzFieldID);
			}
			set
			{
				this[StatistikWirkungUmsatzFieldID] = value;
			}
		}

		/// <summary>
		/// StatistikWirkungUmsatz: Statistikwirkung auf Umsatz (0 Standard, 1 keine Wirkung, 2 Ausschlusswirkung)
		/// </summary>
		/// <value>
		/// Der Wert wird nicht in die Ressourcen geschrieben und somit nicht an irgendwo angezeigt.
		/// Der Wert wird wird als <see cref="Int16"/> behandelt und als Standard-Wert, beim Lesen, wird 0 zurückgegeben.
		/// Wenn der Wert aktualisiert wird, dann erfolgt die Prüfung erst via Trigger auf dem SQL Server.
		/// </value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short StatistikWirkungUmsatzValue
		{
			// Non-nullable view. A missing value reads as 0, the same as code 0.
			get { return base.GetInt16(StatistikWirkungUmsatzFieldID); }
		}

		/// <summary>
		/// StatistikWirkungMenge: Statistikwirkung auf Menge (0 Standard, 1 keine Wirkung, 2 Ausschlusswirkung)
		/// </summary>
		/// <value>Der Wert wird als <see cref="Int16"/> behandelt und zurückgegeben. Der Wert kann Null sein.</value>
		public short? StatistikWirkungMenge
		{
			get
			{
				// Uses the same code list as StatistikWirkungUmsatz, but for quantities.
				return base.GetNullableInt16(StatistikWirkungMengeFieldID);
			}
			set
			{
				this[StatistikWirkungMengeFieldID] = value;
			}
		}

		/// <summary>
		/// StatistikWirkungMenge: Statistikwirkung auf Menge (0 Standard, 1 keine Wirkung, 2 Ausschlusswirkung)
		/// </summary>
		/// <value>
		/// Der Wert wird nicht in die Ressourcen geschrieben und somit nicht an irgendwo angezeigt.
		/// Der Wert wird wird als <see cref="Int16"/> behandelt und als Standard-Wert, beim Lesen, wird 0 zurückgegeben.
		/// Wenn der Wert aktualisiert wird, dann erfolgt die Prüfung erst via Trigger auf dem SQL Server.
		/// </value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short StatistikWirkungMengeValue
		{
			// Non-nullable view of StatistikWirkungMenge.
			get { return base.GetInt16(StatistikWirkungMengeFieldID); }
		}

		/// <summary>
		/// MitFibuUebergabe: Mit Fibuübergabe
		/// </summary>
		/// <value>Der Wert wird als <see cref="Boolean"/> behandelt und zurückgegeben.</value>
		public bool MitFibuUebergabe
		{
			get
			{
				// The on/off switch for the accounting transfer. FibuUebergabeMode holds the kind
				// of transfer.
				return Convert.ToBoolean(base.GetInt16(MitFibuUebergabeFieldID));
			}
			set
			{
				if (value)
				{
					this[MitFibuUebergabeFieldID] = (short) - 1;
				}
				else
				{
					this[MitFibuUebergabeFieldID] = (short) 0;
				}
			}
		}

		/// <summary>
		/// FibuUebergabeMode: Fibuübergabe (0=ohne, 1=Kreditoren, 2=Fremdwährung Kreditoren, 3=Fremdwährung zu EK-Währung Kreditoren)
		/// </summary>
		/// <value>Der Wert wird als <see cref="Int16"/> behandelt und zurückgegeben. Der Wert kann Null sein.</value>
		public short? FibuUebergabeMode
		{
			get
			{
				// Its summary lists 0 to 3 as the codes. A missing value reads as null here and as
				// 0 in FibuUebergabeModeValue.
				return base.GetNullableInt16(FibuUebergabeModeFieldID);
			}
			set
			{
				this[FibuUebergabeModeFieldID] = value;
			}
		}

		/// <summary>
		/// FibuUebergabeMode: Fibuübergabe (0=ohne, 1=Kreditoren, 2=Fremdwährung Kreditoren, 3=Fremdwährung zu EK-Währung Kreditoren)
		/// </summary>
		/// <value>
		/// Der Wert wird nicht in die Ressourcen geschrieben und somit nicht an irgendwo angezeigt.
		/// Der Wert wird wird als <see cref="Int16"/> behandelt und als Standard-Wert, beim Lesen, wird 0 zurückgegeben.
		/// Wenn der Wert aktualisiert wird, dann erfolgt die Prüfung erst via Trigger auf dem SQL Server.
		/// </value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short FibuUebergabeModeValue
		{
			// Non-nullable view of FibuUebergabeMode.
			get { return base.GetInt16(FibuUebergabeModeFieldID); }
		}

		/// <summary>
		/// Disposition: Mit Dispositionswirkung
		/// </summary>
		/// <value>Der Wert wird als <see cref="Boolean"/> behandelt und zurückgegeben.</value>
		public bool Disposition
		{
			get
			{
				// Switch paired with DispositionWirkung, which holds the direction.
				return Convert.ToBoolean(base.GetInt16(DispositionFieldID));
			}
			set
			{
				if (value)
				{
					this[DispositionFieldID] = (short) - 1;
				}
				else
				{
					this[DispositionFieldID] = (short) 0;
				}
			}
		}

		/// <summary>
		/// DispositionWirkung: Wirkung der Disposition (-1 Abbuchung, 1 Zubuchung)
		/// </summary>
		/// <value>Der Wert wird als <see cref="Int16"/> behandelt und zurückgegeben.</value>
		public short DispositionWirkung
		{
			get
			{
				// Not nullable. Its summary lists -1 and 1 as the codes, so 0 is not among them
				// even though it is what an unset column reads as.
				return base.GetInt16(DispositionWirkungFieldID);
			}
			set
			{
				this[DispositionWirkungFieldID] = value;
			}
		}

		/// <summary>
		/// Lagerbuchung: Mit Lagerwirkung
		/// </summary>
		/// <value>Der Wert wird als <see cref="Boolean"/> behandelt und zurückgegeben.</value>
		public bool Lagerbuchung
		{
			get
			{
				// Switch paired with LagerbuchungWirkung.
				return Convert.ToBoolean(base.GetInt16(LagerbuchungFieldID));
			}
			set
			{
				if (value)
				{
					this[LagerbuchungFieldID] = (short) - 1;
				}
				else
				{
					this[LagerbuchungFieldID] = (short) 0;
				}
			}
		}

		/// <summary>
		/// LagerbuchungWirkung: Lagerbuchung (0 keine, 1 Abbuchung, 2 Zubuchung, 3 anhängig mit Wirkung -1, 4 anhängig mit Wirkung 1)
		/// </summary>
		/// <value>Der Wert wird als <see cref="Int16"/> behandelt und zurückgegeben.</value>
		public short LagerbuchungWirkung
		{
			get
			{
				// Its summary lists 0 to 4 as the codes. The codes differ from those of
				// DispositionWirkung: here 1 and 2 give the direction instead of -1 and 1.
				return base.GetInt16(LagerbuchungWirkungFieldID);
			}
			set
			{
				this[LagerbuchungWirkungFieldID] = value;
			}
		}

		/// <summary>
		/// GGBestellt: Gleichgewichtsstatistik 'bestellt' buchen
		/// </summary>
		/// <value>Der Wert wird als <see cref="Boolean"/> behandelt und zurückgegeben.</value>
		public bool GGBestellt
		{
			get
			{
				// Each GG flag below has its own Wirkung column, and they are set as pairs.
				return Convert.ToBoolean(base.GetInt16(GGBestelltFieldID));
			}
			set
			{
				if (value)
				{
					this[GGBestelltFieldID] = (short) - 1;
				}
				else
				{
					this[GGBestelltFieldID] = (short) 0;
				}
			}
		}

		/// <summary>
		/// GGBestelltWirkung: GG 'bestellt' Buchung (0 keine, 1 Zubuchung, 2 Abbuchung, 3, anhängig mit Wirkung 1)
		/// </summary>
		/// <value>Der Wert wird als <see cref="Int16"/> behandelt und zurückgegeben.</value>
		public short GGBestelltWirkung
		{
			get
			{
				// Its summary lists 0 to 3 as the codes. In this code list 1 and 2 have the
				// opposite meaning from LagerbuchungWirkung.
				return base.GetInt16(GGBestelltWirkungFieldID);
			}
			set
			{
				this[GGBestelltWirkungFieldID] = value;
			}
		}

		/// <summary>
		/// GGGeliefert: Gleichgewichtsstatistik 'geliefert' buchen
		/// </summary>
		/// <value>Der Wert wird als <see cref="Boolean"/> behandelt und zurückgegeben.</value>
		public bool GGGeliefert
		{
			get
			{
				// Same -1/0 encoding as the other flags.
				return Convert.ToBoolean(base.GetInt16(GGGeliefertFieldID));
			}
			set
			{
				if (value)
				{
					this[GGGeliefertFieldID] = (short) - 1;
				}
				else
				{
					this[GGGeliefertFieldID] = (short) 0;
				}
			}
		}

		/// <summary>
		/// GGGeliefertWirkung: GG 'geliefert' Buchung (0 keine, 1 Zubuchung, 2 Abbuchung, 3 anhängig mit Wirkung 1)
		/// </summary>
		/// <value>Der Wert wird als <see cref="Int16"/> behandelt und zurückgegeben.</value>
		public short GGGeliefertWirkung
		{
			get
			{
				// Its summary lists 0 to 3 as the codes, the same list as GGBestelltWirkung.
				return base.GetInt16(GGGeliefertWirkungFieldID);
			}
			set
			{
				this[GGGeliefertWirkungFieldID] = value;
			}
		}

		/// <summary>
		/// GGRetour: Gleichgewichtsstatistik 'retour' buchen
		/// </summary>
		/// <value>Der Wert wird als <see cref="Boolean"/> behandelt und zurückgegeben.</value>
		public bool GGRetour
		{
			get
			{
				// Same -1/0 encoding as the other flags.
				return Convert.ToBoolean(base.GetInt16(GGRetourFieldID));
			}
			set
			{
				if (value)
				{
					this[GGRetourFieldID] = (short) - 1;
				}
				else
				{
					this[GGRetourFieldID] = (short) 0;
				}
			}
		}

		/// <summary>
		/// GGRetourWirkung: GG 'retour' Buchung (0 keine, 1 Zubuchung, 2 Abbuchung, 3 anhängig mit Wirkung -1, 4 anhängig mit Wirkung 1)
		/// </summary>
		/// <value>Der Wert wird als <see cref="Int16"/> behandelt und zurückgegeben.</value>
		public short GGRetourWirkung
		{
			get
			{
				// Its summary lists 0 to 4 as the codes. It is the only GG code list with two
				// pending variants.
				return base.GetInt16(GGRetourWirkungFieldID);
			}
			set
			{
				this[GGRetourWirkungFieldID] = value;
			}
		}

		/// <summary>
		/// GGBerechnet: Gleichgewichtsstatistik 'berechnet' buchen
		/// </summary>
		/// <value>Der Wert wird als <see cref="Boolean"/> behandelt und zurückgegeben.</value>
		public bool GGBerechnet
		{
			get
			{
				// Same -1/0 encoding as the other flags.
				return Convert.ToBoolean(base.GetInt16(GGBerechnetFieldID));
			}
			set
			{
				if (value)
				{
					this[GGBerechnetFieldID] = (short) - 1;
				}
				else
				{
					this[GGBerechnetFieldID] = (short) 0;
				}
			}
		}

		/// <summary>
		/// GGBerechnetWirkung: GG 'berechnet' Buchung (0 keine, 1 Zubuchung, 2 Abbuchung, 3, anhängig mit Wirkung 1)
		/// </summary>
		/// <value>Der Wert wird als <see cref="Int16"/> behandelt und zurückgegeben.</value>
		public short GGBerechnetWirkung
		{
			get
			{
				// Its summary lists 0 to 3 as the codes, the same list as GGBestelltWirkung.
				return base.GetInt16(GGBerechnetWirkungFieldID);
			}
			set
			{
				this[GGBerechnetWirkungFieldID] = value;
			}
		}

		/// <summary>
		/// LBWPositiv: Lagerbuch.wirkung positiv: 0 Anhängig mit Wirkung -1, 11 A Abbuchung Lager , 12 Z Zubuchung Lager, 12 Z Zugangsbuchung  (Wareneingang) nur lagerführend*,13 A Abbuchung
		/// </summary>
		/// <value>Der Wert hat bis zu 2 Zeichen Länge. Der Wert kann Null sein. Der Wert wird als <see cref="String"/> behandelt und zurückgegeben. Alle am Anfang und am Ende stehende Leerzeichen werden abgeschnitten.</value>
		public string LBWPositiv
		{
			get
			{
				// A code of up to 2 characters kept as text, not as a number. Comparisons must
				// therefore use the string form.
				return base.GetNullableString(LBWPositivFieldID);
			}
			set
			{
				this[LBWPositivFieldID] = value;
			}
		}

		/// <summary>
		/// LBWPositiv: Lagerbuch.wirkung positiv: 0 Anhängig mit Wirkung -1, 11 A Abbuchung Lager , 12 Z Zubuchung Lager, 12 Z Zugangsbuchung  (Wareneingang) nur lagerführend*,13 A Abbuchung
		/// </summary>
		/// <value>
		/// Der Wert wird nicht in die Ressourcen geschrieben und somit nicht an irgendwo angezeigt.
		/// Der Wert kann Null sein. Der Wert wird als <see cref="String"/> behandelt und als Standard-Wert, beim Lesen, wird Nothing oder String.Empty zurückgegeben. Alle am Anfang und am Ende stehende Leerzeichen werden abgeschnitten.
		/// Wenn der Wert aktualisiert wird, dann erfolgt die Prüfung erst via Trigger auf dem SQL Server.
		/// </value>
		/// <remarks>Der Wert hat bis zu 2 Zeichen Länge.</remarks>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string LBWPositivValue
		{
			// Read-only counterpart of LBWPositiv.
			get { return base.GetString(LBWPositivFieldID); }
		}

		/// <summary>
		/// LBWNegativ: Lagerbuch.wirkung negativ: 0 Anhängig mit Wirkung -1 ,11 A Abbuchung Lager , 12 Z Zubuchung Lager, 12 Z Zugangsbuchung  (Wareneingang) nur lagerführend*,13 A Abbuchung
		/// </summary>
		/// <value>Der Wert hat bis zu 2 Zeichen Länge. Der Wert kann Null sein. Der Wert wird als <see cref="String"/> behandelt und zurückgegeben. Alle am Anfang und am Ende stehende Leerzeichen werden abgeschnitten.</value>
		public string LBWNegativ
		{
			get
			{
				// The same code list as LBWPositiv, for the negative direction.
				return base.GetNullableString(LBWNegativFieldID);
			}
			set
			{
				this[LBWNegativFieldID] = value;
			}
		}

		/// <summary>
		/// LBWNegativ: Lagerbuch.wirkung negativ: 0 Anhängig mit Wirkung -1 ,11 A Abbuchung Lager , 12 Z Zubuchung Lager, 12 Z Zugangsbuchung  (Wareneingang) nur lagerführend*,13 A Abbuchung
		/// </summary>
		/// <value>
		/// Der Wert wird nicht in die Ressourcen geschrieben und somit nicht an irgendwo angezeigt.
		/// Der Wert kann Null sein. Der Wert wird als <see cref="String"/> behandelt und als Standard-Wert, beim Lesen, wird Nothing oder String.Empty zurückgegeben. Alle am Anfang und am Ende stehende Leerzeichen werden abgeschnitten.
		/// Wenn der Wert aktualisiert wird, dann erfolgt die Prüfung erst via Trigger auf dem SQL Server.
		/// </value>
		/// <remarks>Der Wert hat bis zu 2 Zeichen Länge.</remarks>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string LBWNegativValue
		{
			// Read-only counterpart of LBWNegativ.
			get { return base.GetString(LBWNegativFieldID); }
		}

		/// <summary>
		/// MEKBerechnung: Mit mengengesteurer Erfassung
		/// </summary>
		/// <value>Der Wert wird als <see cref="Boolean"/> behandelt und zurückgegeben.</value>
		public bool MEKBerechnung
		{
			get
			{
				// Same -1/0 encoding as the other flags.
				return Convert.ToBoolean(base.GetInt16(MEKBerechnungFieldID));
			}
			set
			{
				if (value)
				{
					this[MEKBerechnungFieldID] = (short) - 1;
				}
				else
				{
					this[MEKBerechnungFieldID] = (short) 0;
				}
			}
		}

		/// <summary>
		/// MitNachweisPflicht: Mit Nachweispflicht
		/// </summary>
		/// <value>Der Wert wird als <see cref="Boolean"/> behandelt und zurückgegeben.</value>
		public bool MitNachweisPflicht
		{
			get
			{
				// Same -1/0 encoding as the other flags.
				return Convert.ToBoolean(base.GetInt16(MitNachweisPflichtFieldID));
			}
			set
			{
				if (value)
				{
					this[MitNachweisPflichtFieldID] = (short) - 1;
				}
				else
				{
					this[MitNachweisPflichtFieldID] = (short) 0;
				}
			}
		}

		/// <summary>
		/// Archiv: Im Archiv verwalten / Kunden Neuanlage bei Auslandsbelegen
		/// </summary>
		/// <value>Der Wert wird als <see cref="Boolean"/> behandelt und zurückgegeben.</value>
		public bool Archiv
		{
			get
			{
				// Its summary gives this flag two meanings, so how it is read depends on the
				// calling context.
				return Convert.ToBoolean(base.GetInt16(ArchivFieldID));
			}
			set
			{
				if (value)
				{
					this[ArchivFieldID] = (short) - 1;
				}
				else
				{
					this[ArchivFieldID] = (short) 0;
				}
			}
		}

		/// <summary>
		/// HatPreis: EK-Belegart hat einen Preis (entfällt bei Belegarten 33xx (Angebot/Auftrag/Bestellung Lieferant)
		/// </summary>
		/// <value>Der Wert wird als <see cref="Boolean"/> behandelt und zurückgegeben.</value>
		public bool HatPreis
		{
			get
			{
				// Same -1/0 encoding. Its summary says that certain document types carry no price.
				return Convert.ToBoolean(base.GetInt16(HatPreisFieldID));
			}
			set
			{
				if (value)
				{
					this[HatPreisFieldID] = (short) - 1;
				}
				else
				{
					this[HatPreisFieldID] = (short) 0;
				}
			}
		}

		/// <summary>
		/// Editierbar: Editierbar in der EK-Inittabelle (Bedienersicherheit)
		/// </summary>
		/// <value>Der Wert wird als <see cref="Boolean"/> behandelt und zurückgegeben.</value>
		public bool Editierbar
		{
			get
			{
				// Same -1/0 encoding. This flag controls whether the record may be changed in the
				// setup table.
				return Convert.ToBoolean(base.GetInt16(EditierbarFieldID));
			}
			set
			{
				if (value)
				{
					this[EditierbarFieldID] = (short) - 1;
				}
				else
				{
					this[EditierbarFieldID] = (short) 0;
				}
			}
		}

		/// <summary>
		/// Option: Option (rückwärtskompatibel)
		/// </summary>
		/// <value>Der Wert wird als <see cref="Int32"/> behandelt und zurückgegeben. Der Wert kann Null sein.</value>
		public int? Option
		{
			get
			{
				// A 32-bit nullable value, unlike the 16-bit codes around it.
				return base.GetNullableInt32(OptionFieldID);
			}
			set
			{
				this[OptionFieldID] = value;
			}
		}

		/// <summary>
		/// Option: Option (rückwärtskompatibel)
		/// </summary>
		/// <value>
		/// Der Wert wird nicht in die Ressourcen geschrieben und somit nicht an irgendwo angezeigt.
		/// Der Wert wird wird als <see cref="Int32"/> behandelt und als Standard-Wert, beim Lesen, wird 0 zurückgegeben.
		/// Wenn der Wert aktualisiert wird, dann erfolgt die Prüfung erst via Trigger auf dem SQL Server.
		/// </value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int OptionValue
		{
			// Non-nullable view of Option.
			get { return base.GetInt32(OptionFieldID); }
		}

		/// <summary>
		/// AnzeigeIndex: Index für die Anzeigesortierung
		/// </summary>
		/// <value>Der Wert wird als <see cref="Int16"/> behandelt und zurückgegeben. Der Wert kann Null sein.</value>
		public short? AnzeigeIndex
		{
			get
			{
				// Sort order for display only. It has no effect on the key or on lookups.
				return base.GetNullableInt16(AnzeigeIndexFieldID);
			}
			set
			{
				this[AnzeigeIndexFieldID] = value;
			}
		}

		/// <summary>
		/// AnzeigeIndex: Index für die Anzeigesortierung
		/// </summary>
		/// <value>
		/// Der Wert wird nicht in die Ressourcen geschrieben und somit nicht an irgendwo angezeigt.
		/// Der Wert wird wird als <see cref="Int16"/> behandelt und als Standard-Wert, beim Lesen, wird 0 zurückgegeben.
		/// Wenn der Wert aktualisiert wird, dann erfolgt die Prüfung erst via Trigger auf dem SQL Server.
		/// </value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short AnzeigeIndexValue
		{
			// Non-nullable view of AnzeigeIndex. Unset entries read as 0 here and so sort together
			// with index 0.
			get { return base.GetInt16(AnzeigeIndexFieldID); }
		}

		/// <summary>
		/// Timestamp: 
		/// </summary>
		/// <value>Der Wert wird in die Ressourcen geschrieben und somit nicht an irgendwo angezeigt. Der Wert wird als <see cref="byte[]"/> behandelt und zurückgegeben.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				// Row version bytes kept with the record. The setter exists so a loaded value can
				// be carried back.
				return base.GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}

		/// <summary>
		/// Must name this class so the data layer maps rows to EKBelegartenItem.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(EKBelegartenItem); }
		}

		/// <summary>
		/// The FieldID constants are the database column names. Renaming one breaks the column
		/// mapping and every query parameter built from it.
		/// </summary>
		public const string KennzeichenFieldID = "Kennzeichen";
		public const string ErfassungsartFieldID = "Erfassungsart";
		public const string BezeichnungFieldID = "Bezeichnung";
		public const string BezeichnungReportFieldID = "BezeichnungReport";
		public const string NummernkreisFieldID = "Nummernkreis";
		public const string NummernkreisArtFieldID = "NummernkreisArt";
		public const string GleichgewichtsstatistikFieldID = "Gleichgewichtsstatistik";
		public const string IstInitialbelegFieldID = "IstInitialbeleg";
		public const string IstDialoganlageFieldID = "IstDialoganlage";
		public const string IstSammelbelegFieldID = "IstSammelbeleg";
		public const string StatistikWirkungUmsatzFieldID = "StatistikWirkungUmsatz";
		public const string StatistikWirkungMengeFieldID = "StatistikWirkungMenge";
		public const string MitFibuUebergabeFieldID = "MitFibuUebergabe";
		public const string FibuUebergabeModeFieldID = "FibuUebergabeMode";
		public const string DispositionFieldID = "Disposition";
		public const string DispositionWirkungFieldID = "DispositionWirkung";
		public const string LagerbuchungFieldID = "Lagerbuchung";
		public const string LagerbuchungWirkungFieldID = "LagerbuchungWirkung";
		public const string GGBestelltFieldID = "GGBestellt";
		public const string GGBestelltWirkungFieldID = "GGBestelltWirkung";
		public const string GGGeliefertFieldID = "GGGeliefert";
		public const string GGGeliefertWirkungFieldID = "GGGeliefertWirkung";
		public const string GGRetourFieldID = "GGRetour";
		public const string GGRetourWirkungFieldID = "GGRetourWirkung";
		public const string GGBerechnetFieldID = "GGBerechnet";
		public const string GGBerechnetWirkungFieldID = "GGBerechnetWirkung";
		public const string LBWPositivFieldID = "LBWPositiv";
		public const string LBWNegativFieldID = "LBWNegativ";
		public const string MEKBerechnungFieldID = "MEKBerechnung";
		public const string MitNachweisPflichtFieldID = "MitNachweisPflicht";
		public const string ArchivFieldID = "Archiv";
		public const string HatPreisFieldID = "HatPreis";
		public const string EditierbarFieldID = "Editierbar";
		public const string OptionFieldID = "Option";
		public const string AnzeigeIndexFieldID = "AnzeigeIndex";
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Builds a new in-memory record with only the key set and the adapter attached. Nothing is
		/// written until it is saved.
		/// </summary>
		public static EKBelegartenItem Create(IEntityAdapter adapter, string kennzeichen)
		{
			EKBelegartenItem value = new EKBelegartenItem(kennzeichen);
			value.Adapter = adapter;
			return value;
		}

		/// <summary>
		/// Passes false for uncommittedSnapshot, so the default lookup reads without that option.
		/// </summary>
		public static EKBelegartenItem Fetch(IEntityAdapter adapter, string kennzeichen)
		{
			return Fetch(adapter, kennzeichen, default(bool));
		}

		/// <summary>
		/// Adds one clause on Kennzeichen, so at most the row with that key is matched.
		/// </summary>
		public static EKBelegartenItem Fetch(IEntityAdapter adapter, string kennzeichen, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(KennzeichenFieldID, kennzeichen);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// All other Fetch overloads end here. A null result passes through the cast unchanged.
		/// </summary>
		public static EKBelegartenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return (EKBelegartenItem)adapter.Fetch<EKBelegartenItem>(parameters);
		}

		/// <summary>
		/// Methode löscht die, in der Datenbank, vorhandene Entität.
		/// </summary>
		/// <param name="adapter">Ein <see cref="Renlarex.OfficeLine.Data.IEntityAdapter"/>-Object, welchen die Datenzugriffs-Schnittstelle für die Entität beinhaltet.</param>
		/// <param name="kennzeichen">Ein <see cref="System.String"/>-Objekt, welches den Text-Wert für die Property/Eigenschaft Kennzeichen enthält.</param>
		/// <returns>Gibt True oder False zurück, je nachdem ob der Datensatz von der Datenbank gelöscht wurde oder nicht.</returns>
		public static bool Delete(IEntityAdapter adapter, string kennzeichen)
		{
			// A key-only record is enough to name the row to delete.
			EKBelegartenItem item = new EKBelegartenItem(kennzeichen);
			// The outcome is reported through IsSucceeded as true or false.
			return adapter.TryDelete(item).IsSucceeded;
		}


		/// <summary>
		/// For internal use only.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
}
