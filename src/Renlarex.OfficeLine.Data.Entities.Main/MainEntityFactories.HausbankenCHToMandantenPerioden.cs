
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	public partial class MainEntityFactories : EntityAdapterProvider
	{

		/// <summary>
		/// Gets an instance of the factory for the HausbankenCH Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.HausbankenCHFactory HausbankenCH
		{
			// All the getters below follow this same create-on-first-read pattern. A change made
			// here should be mirrored in all of them so the factories behave alike.
			get
			{
				// A null check stands in for "not yet created". If the assignment below throws,
				// the field stays null and the next read tries the construction again.
				if(_hausbankenCHFactory == null)
				{
					// The factory gets whatever this.Adapter holds at the moment of the first
					// read. Later reads do not look at Adapter again, so a factory made before
					// Adapter is replaced keeps working with what it was given.
					_hausbankenCHFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.HausbankenCHFactory(this.Adapter);
				}
				// Repeated reads of this property return the same reference. Callers may keep it
				// or read the property again; they get the same object either way.
				return _hausbankenCHFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the HausbankenD Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.HausbankenDFactory HausbankenD
		{
			get
			{
				if(_hausbankenDFactory == null)
				{
					_hausbankenDFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.HausbankenDFactory(this.Adapter);
				}
				return _hausbankenDFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the HausbankenL Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.HausbankenLFactory HausbankenL
		{
			get
			{
				if(_hausbankenLFactory == null)
				{
					_hausbankenLFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.HausbankenLFactory(this.Adapter);
				}
				return _hausbankenLFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the IFAuftraege Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.IFAuftraegeFactory IFAuftraege
		{
			// The field is named _iFAuftraegeFactory, with a lower-case first letter and the rest
			// kept as in the type name. Any new field should follow the same naming so it can be
			// matched to its property.
			get
			{
				if(_iFAuftraegeFactory == null)
				{
					// Built with the same adapter as the other factories read so far, unless
					// Adapter was replaced in between.
					_iFAuftraegeFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.IFAuftraegeFactory(this.Adapter);
				}
				return _iFAuftraegeFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the IFAuftraegeStuecklisten Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.IFAuftraegeStuecklistenFactory IFAuftraegeStuecklisten
		{
			get
			{
				if(_iFAuftraegeStuecklistenFactory == null)
				{
					_iFAuftraegeStuecklistenFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.IFAuftraegeStuecklistenFactory(this.Adapter);
				}
				return _iFAuftraegeStuecklistenFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the Importdefinitionen Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.ImportdefinitionenFactory Importdefinitionen
		{
			get
			{
				if(_importdefinitionenFactory == null)
				{
					_importdefinitionenFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.ImportdefinitionenFactory(this.Adapter);
				}
				return _importdefinitionenFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the ImportdefinitionenDetails Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.ImportdefinitionenDetailsFactory ImportdefinitionenDetails
		{
			get
			{
				if(_importdefinitionenDetailsFactory == null)
				{
					_importdefinitionenDetailsFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.ImportdefinitionenDetailsFactory(this.Adapter);
				}
				return _importdefinitionenDetailsFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the ImportdefinitionenKopf Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.ImportdefinitionenKopfFactory ImportdefinitionenKopf
		{
			get
			{
				if(_importdefinitionenKopfFactory == null)
				{
					_importdefinitionenKopfFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.ImportdefinitionenKopfFactory(this.Adapter);
				}
				return _importdefinitionenKopfFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the ImportdefinitionenPositionen Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.ImportdefinitionenPositionenFactory ImportdefinitionenPositionen
		{
			get
			{
				if(_importdefinitionenPositionenFactory == null)
				{
					_importdefinitionenPositionenFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.ImportdefinitionenPositionenFactory(this.Adapter);
				}
				return _importdefinitionenPositionenFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the Inkassoarten Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.InkassoartenFactory Inkassoarten
		{
			get
			{
				if(_inkassoartenFactory == null)
				{
					_inkassoartenFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.InkassoartenFactory(this.Adapter);
				}
				return _inkassoartenFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the IntrastatGrundlagen Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.IntrastatGrundlagenFactory IntrastatGrundlagen
		{
			get
			{
				if(_intrastatGrundlagenFactory == null)
				{
					_intrastatGrundlagenFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.IntrastatGrundlagenFactory(this.Adapter);
				}
				return _intrastatGrundlagenFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the IntrastatMeldung Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.IntrastatMeldungFactory IntrastatMeldung
		{
			get
			{
				if(_intrastatMeldungFactory == null)
				{
					_intrastatMeldungFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.IntrastatMeldungFactory(this.Adapter);
				}
				return _intrastatMeldungFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the IntrastatMeldungPositionen Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.IntrastatMeldungPositionenFactory IntrastatMeldungPositionen
		{
			get
			{
				if(_intrastatMeldungPositionenFactory == null)
				{
					_intrastatMeldungPositionenFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.IntrastatMeldungPositionenFactory(this.Adapter);
				}
				return _intrastatMeldungPositionenFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the IVBelege Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.IVBelegeFactory IVBelege
		{
			// This and the following IVBelege* properties each keep their own instance. Reading
			// one does not create any of the others.
			get
			{
				if(_iVBelegeFactory == null)
				{
					// The header factory is created on its own. Position, batch and serial-number
					// factories are created only when their own properties are read.
					_iVBelegeFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.IVBelegeFactory(this.Adapter);
				}
				return _iVBelegeFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the IVBelegeHistorie Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.IVBelegeHistorieFactory IVBelegeHistorie
		{
			get
			{
				if(_iVBelegeHistorieFactory == null)
				{
					_iVBelegeHistorieFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.IVBelegeHistorieFactory(this.Adapter);
				}
				return _iVBelegeHistorieFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the IVBelegePosChargenHistorie Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.IVBelegePosChargenHistorieFactory IVBelegePosChargenHistorie
		{
			get
			{
				if(_iVBelegePosChargenHistorieFactory == null)
				{
					_iVBelegePosChargenHistorieFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.IVBelegePosChargenHistorieFactory(this.Adapter);
				}
				return _iVBelegePosChargenHistorieFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the IVBelegePositionen Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.IVBelegePositionenFactory IVBelegePositionen
		{
			get
			{
				if(_iVBelegePositionenFactory == null)
				{
					_iVBelegePositionenFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.IVBelegePositionenFactory(this.Adapter);
				}
				return _iVBelegePositionenFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the IVBelegePositionenChargen Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.IVBelegePositionenChargenFactory IVBelegePositionenChargen
		{
			get
			{
				if(_iVBelegePositionenChargenFactory == null)
				{
					_iVBelegePositionenChargenFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.IVBelegePositionenChargenFactory(this.Adapter);
				}
				return _iVBelegePositionenChargenFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the IVBelegePositionenHistorie Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.IVBelegePositionenHistorieFactory IVBelegePositionenHistorie
		{
			get
			{
				if(_iVBelegePositionenHistorieFactory == null)
				{
					_iVBelegePositionenHistorieFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.IVBelegePositionenHistorieFactory(this.Adapter);
				}
				return _iVBelegePositionenHistorieFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the IVBelegePositionenSerienNr Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.IVBelegePositionenSerienNrFactory IVBelegePositionenSerienNr
		{
			get
			{
				if(_iVBelegePositionenSerienNrFactory == null)
				{
					_iVBelegePositionenSerienNrFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.IVBelegePositionenSerienNrFactory(this.Adapter);
				}
				return _iVBelegePositionenSerienNrFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the IVBelegePosSerienNrHistorie Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.IVBelegePosSerienNrHistorieFactory IVBelegePosSerienNrHistorie
		{
			get
			{
				if(_iVBelegePosSerienNrHistorieFactory == null)
				{
					_iVBelegePosSerienNrHistorieFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.IVBelegePosSerienNrHistorieFactory(this.Adapter);
				}
				return _iVBelegePosSerienNrHistorieFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the IVBelegePosZugangKnHistorie Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.IVBelegePosZugangKnHistorieFactory IVBelegePosZugangKnHistorie
		{
			get
			{
				if(_iVBelegePosZugangKnHistorieFactory == null)
				{
					_iVBelegePosZugangKnHistorieFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.IVBelegePosZugangKnHistorieFactory(this.Adapter);
				}
				return _iVBelegePosZugangKnHistorieFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the IVBelegePosZugangskennung Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.IVBelegePosZugangskennungFactory IVBelegePosZugangskennung
		{
			get
			{
				if(_iVBelegePosZugangskennungFactory == null)
				{
					_iVBelegePosZugangskennungFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.IVBelegePosZugangskennungFactory(this.Adapter);
				}
				return _iVBelegePosZugangskennungFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the IVKorrekturen Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.IVKorrekturenFactory IVKorrekturen
		{
			get
			{
				if(_iVKorrekturenFactory == null)
				{
					_iVKorrekturenFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.IVKorrekturenFactory(this.Adapter);
				}
				return _iVKorrekturenFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the IVZaehlergruppen Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.IVZaehlergruppenFactory IVZaehlergruppen
		{
			get
			{
				if(_iVZaehlergruppenFactory == null)
				{
					_iVZaehlergruppenFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.IVZaehlergruppenFactory(this.Adapter);
				}
				return _iVZaehlergruppenFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the IVZaehlergruppenHistorie Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.IVZaehlergruppenHistorieFactory IVZaehlergruppenHistorie
		{
			get
			{
				if(_iVZaehlergruppenHistorieFactory == null)
				{
					_iVZaehlergruppenHistorieFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.IVZaehlergruppenHistorieFactory(this.Adapter);
				}
				return _iVZaehlergruppenHistorieFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the KBBelegarten Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KBBelegartenFactory KBBelegarten
		{
			get
			{
				if(_kBBelegartenFactory == null)
				{
					_kBBelegartenFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KBBelegartenFactory(this.Adapter);
				}
				return _kBBelegartenFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the KBKassen Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KBKassenFactory KBKassen
		{
			get
			{
				if(_kBKassenFactory == null)
				{
					_kBKassenFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KBKassenFactory(this.Adapter);
				}
				return _kBKassenFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the Kommissionierung Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KommissionierungFactory Kommissionierung
		{
			get
			{
				if(_kommissionierungFactory == null)
				{
					_kommissionierungFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KommissionierungFactory(this.Adapter);
				}
				return _kommissionierungFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the Konsolidierung Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KonsolidierungFactory Konsolidierung
		{
			get
			{
				if(_konsolidierungFactory == null)
				{
					_konsolidierungFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KonsolidierungFactory(this.Adapter);
				}
				return _konsolidierungFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the KonsolidierungMandanten Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KonsolidierungMandantenFactory KonsolidierungMandanten
		{
			get
			{
				if(_konsolidierungMandantenFactory == null)
				{
					_konsolidierungMandantenFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KonsolidierungMandantenFactory(this.Adapter);
				}
				return _konsolidierungMandantenFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the KonsolidierungMandantenUms Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KonsolidierungMandantenUmsFactory KonsolidierungMandantenUms
		{
			get
			{
				if(_konsolidierungMandantenUmsFactory == null)
				{
					_konsolidierungMandantenUmsFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KonsolidierungMandantenUmsFactory(this.Adapter);
				}
				return _konsolidierungMandantenUmsFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the Kontendruck Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KontendruckFactory Kontendruck
		{
			get
			{
				if(_kontendruckFactory == null)
				{
					_kontendruckFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KontendruckFactory(this.Adapter);
				}
				return _kontendruckFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the Kontenumsatz Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KontenumsatzFactory Kontenumsatz
		{
			get
			{
				if(_kontenumsatzFactory == null)
				{
					_kontenumsatzFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KontenumsatzFactory(this.Adapter);
				}
				return _kontenumsatzFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the KontenumsatzMemo Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KontenumsatzMemoFactory KontenumsatzMemo
		{
			get
			{
				if(_kontenumsatzMemoFactory == null)
				{
					_kontenumsatzMemoFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KontenumsatzMemoFactory(this.Adapter);
				}
				return _kontenumsatzMemoFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the Kontokorrent Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KontokorrentFactory Kontokorrent
		{
			get
			{
				if(_kontokorrentFactory == null)
				{
					_kontokorrentFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KontokorrentFactory(this.Adapter);
				}
				return _kontokorrentFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the Kostenjournal Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KostenjournalFactory Kostenjournal
		{
			get
			{
				if(_kostenjournalFactory == null)
				{
					_kostenjournalFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KostenjournalFactory(this.Adapter);
				}
				return _kostenjournalFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the KostenjournalBG Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KostenjournalBGFactory KostenjournalBG
		{
			get
			{
				if(_kostenjournalBGFactory == null)
				{
					_kostenjournalBGFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KostenjournalBGFactory(this.Adapter);
				}
				return _kostenjournalBGFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the Kostenstellen Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KostenstellenFactory Kostenstellen
		{
			// Created on first read and then reused, like every other factory in this class.
			get
			{
				if(_kostenstellenFactory == null)
				{
					_kostenstellenFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KostenstellenFactory(this.Adapter);
				}
				return _kostenstellenFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the KostenstellenKostenSonstige Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KostenstellenKostenSonstigeFactory KostenstellenKostenSonstige
		{
			get
			{
				if(_kostenstellenKostenSonstigeFactory == null)
				{
					_kostenstellenKostenSonstigeFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KostenstellenKostenSonstigeFactory(this.Adapter);
				}
				return _kostenstellenKostenSonstigeFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the KostenstellenUmlage Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KostenstellenUmlageFactory KostenstellenUmlage
		{
			get
			{
				if(_kostenstellenUmlageFactory == null)
				{
					_kostenstellenUmlageFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KostenstellenUmlageFactory(this.Adapter);
				}
				return _kostenstellenUmlageFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the Kostenumsatz Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KostenumsatzFactory Kostenumsatz
		{
			get
			{
				if(_kostenumsatzFactory == null)
				{
					_kostenumsatzFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KostenumsatzFactory(this.Adapter);
				}
				return _kostenumsatzFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the KostenumsatzAnBu Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KostenumsatzAnBuFactory KostenumsatzAnBu
		{
			get
			{
				if(_kostenumsatzAnBuFactory == null)
				{
					_kostenumsatzAnBuFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KostenumsatzAnBuFactory(this.Adapter);
				}
				return _kostenumsatzAnBuFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the KostenumsatzBG Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KostenumsatzBGFactory KostenumsatzBG
		{
			get
			{
				if(_kostenumsatzBGFactory == null)
				{
					_kostenumsatzBGFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KostenumsatzBGFactory(this.Adapter);
				}
				return _kostenumsatzBGFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the KostenumsatzMemo Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KostenumsatzMemoFactory KostenumsatzMemo
		{
			get
			{
				if(_kostenumsatzMemoFactory == null)
				{
					_kostenumsatzMemoFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KostenumsatzMemoFactory(this.Adapter);
				}
				return _kostenumsatzMemoFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the Kundenmanager Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KundenmanagerFactory Kundenmanager
		{
			get
			{
				if(_kundenmanagerFactory == null)
				{
					_kundenmanagerFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.KundenmanagerFactory(this.Adapter);
				}
				return _kundenmanagerFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the LagerbestandHistorie Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LagerbestandHistorieFactory LagerbestandHistorie
		{
			get
			{
				if(_lagerbestandHistorieFactory == null)
				{
					_lagerbestandHistorieFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LagerbestandHistorieFactory(this.Adapter);
				}
				return _lagerbestandHistorieFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the Lagerbewegungsarten Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LagerbewegungsartenFactory Lagerbewegungsarten
		{
			get
			{
				if(_lagerbewegungsartenFactory == null)
				{
					_lagerbewegungsartenFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LagerbewegungsartenFactory(this.Adapter);
				}
				return _lagerbewegungsartenFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the Lagerorte Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LagerorteFactory Lagerorte
		{
			get
			{
				if(_lagerorteFactory == null)
				{
					_lagerorteFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LagerorteFactory(this.Adapter);
				}
				return _lagerorteFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the Lagerplaetze Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LagerplaetzeFactory Lagerplaetze
		{
			// This and the related Lagerplatz* factories are separate instances. Each one gets the
			// Adapter value current at its own first read, so two of them can hold different
			// adapters if Adapter changed between those reads.
			get
			{
				if(_lagerplaetzeFactory == null)
				{
					_lagerplaetzeFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LagerplaetzeFactory(this.Adapter);
				}
				return _lagerplaetzeFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the LagerplaetzePermanenteIV Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LagerplaetzePermanenteIVFactory LagerplaetzePermanenteIV
		{
			get
			{
				if(_lagerplaetzePermanenteIVFactory == null)
				{
					_lagerplaetzePermanenteIVFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LagerplaetzePermanenteIVFactory(this.Adapter);
				}
				return _lagerplaetzePermanenteIVFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the Lagerplatzbestaende Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LagerplatzbestaendeFactory Lagerplatzbestaende
		{
			get
			{
				if(_lagerplatzbestaendeFactory == null)
				{
					_lagerplatzbestaendeFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LagerplatzbestaendeFactory(this.Adapter);
				}
				return _lagerplatzbestaendeFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the LagerplatzbestaendeChargen Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LagerplatzbestaendeChargenFactory LagerplatzbestaendeChargen
		{
			get
			{
				if(_lagerplatzbestaendeChargenFactory == null)
				{
					_lagerplatzbestaendeChargenFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LagerplatzbestaendeChargenFactory(this.Adapter);
				}
				return _lagerplatzbestaendeChargenFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the LagerplatzbestaendeSerienNr Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LagerplatzbestaendeSerienNrFactory LagerplatzbestaendeSerienNr
		{
			get
			{
				if(_lagerplatzbestaendeSerienNrFactory == null)
				{
					_lagerplatzbestaendeSerienNrFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LagerplatzbestaendeSerienNrFactory(this.Adapter);
				}
				return _lagerplatzbestaendeSerienNrFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the Lagerplatzbuchungen Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LagerplatzbuchungenFactory Lagerplatzbuchungen
		{
			get
			{
				if(_lagerplatzbuchungenFactory == null)
				{
					_lagerplatzbuchungenFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LagerplatzbuchungenFactory(this.Adapter);
				}
				return _lagerplatzbuchungenFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the LagerplatzbuchungenChargen Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LagerplatzbuchungenChargenFactory LagerplatzbuchungenChargen
		{
			get
			{
				if(_lagerplatzbuchungenChargenFactory == null)
				{
					_lagerplatzbuchungenChargenFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LagerplatzbuchungenChargenFactory(this.Adapter);
				}
				return _lagerplatzbuchungenChargenFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the LagerplatzbuchungenJobs Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LagerplatzbuchungenJobsFactory LagerplatzbuchungenJobs
		{
			get
			{
				if(_lagerplatzbuchungenJobsFactory == null)
				{
					_lagerplatzbuchungenJobsFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LagerplatzbuchungenJobsFactory(this.Adapter);
				}
				return _lagerplatzbuchungenJobsFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the LagerplatzbuchungenSerienNr Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LagerplatzbuchungenSerienNrFactory LagerplatzbuchungenSerienNr
		{
			get
			{
				if(_lagerplatzbuchungenSerienNrFactory == null)
				{
					_lagerplatzbuchungenSerienNrFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LagerplatzbuchungenSerienNrFactory(this.Adapter);
				}
				return _lagerplatzbuchungenSerienNrFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the LagerplatzbuchungenZugKng Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LagerplatzbuchungenZugKngFactory LagerplatzbuchungenZugKng
		{
			get
			{
				if(_lagerplatzbuchungenZugKngFactory == null)
				{
					_lagerplatzbuchungenZugKngFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LagerplatzbuchungenZugKngFactory(this.Adapter);
				}
				return _lagerplatzbuchungenZugKngFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the LagerRegelnArten Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LagerRegelnArtenFactory LagerRegelnArten
		{
			get
			{
				if(_lagerRegelnArtenFactory == null)
				{
					_lagerRegelnArtenFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LagerRegelnArtenFactory(this.Adapter);
				}
				return _lagerRegelnArtenFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the LagertechnikenArten Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LagertechnikenArtenFactory LagertechnikenArten
		{
			get
			{
				if(_lagertechnikenArtenFactory == null)
				{
					_lagertechnikenArtenFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LagertechnikenArtenFactory(this.Adapter);
				}
				return _lagertechnikenArtenFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the Lieferschwellen Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LieferschwellenFactory Lieferschwellen
		{
			get
			{
				if(_lieferschwellenFactory == null)
				{
					_lieferschwellenFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LieferschwellenFactory(this.Adapter);
				}
				return _lieferschwellenFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the LiquiditaetsInfo Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LiquiditaetsInfoFactory LiquiditaetsInfo
		{
			get
			{
				if(_liquiditaetsInfoFactory == null)
				{
					_liquiditaetsInfoFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LiquiditaetsInfoFactory(this.Adapter);
				}
				return _liquiditaetsInfoFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the LiquiditaetsInfoOptionen Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LiquiditaetsInfoOptionenFactory LiquiditaetsInfoOptionen
		{
			get
			{
				if(_liquiditaetsInfoOptionenFactory == null)
				{
					_liquiditaetsInfoOptionenFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LiquiditaetsInfoOptionenFactory(this.Adapter);
				}
				return _liquiditaetsInfoOptionenFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the LiquiditaetsInfoPlanung Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LiquiditaetsInfoPlanungFactory LiquiditaetsInfoPlanung
		{
			get
			{
				if(_liquiditaetsInfoPlanungFactory == null)
				{
					_liquiditaetsInfoPlanungFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LiquiditaetsInfoPlanungFactory(this.Adapter);
				}
				return _liquiditaetsInfoPlanungFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the LiquiditaetsInfoPlanungKonten Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LiquiditaetsInfoPlanungKontenFactory LiquiditaetsInfoPlanungKonten
		{
			get
			{
				if(_liquiditaetsInfoPlanungKontenFactory == null)
				{
					_liquiditaetsInfoPlanungKontenFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LiquiditaetsInfoPlanungKontenFactory(this.Adapter);
				}
				return _liquiditaetsInfoPlanungKontenFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the Logbuch Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LogbuchFactory Logbuch
		{
			// Reading this property does not create LogbuchDetails or LogbuchVerweise. Each of
			// those is created only when its own property is first read.
			get
			{
				if(_logbuchFactory == null)
				{
					_logbuchFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LogbuchFactory(this.Adapter);
				}
				return _logbuchFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the LogbuchDetails Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LogbuchDetailsFactory LogbuchDetails
		{
			get
			{
				if(_logbuchDetailsFactory == null)
				{
					_logbuchDetailsFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LogbuchDetailsFactory(this.Adapter);
				}
				return _logbuchDetailsFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the LogbuchVerweise Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LogbuchVerweiseFactory LogbuchVerweise
		{
			get
			{
				if(_logbuchVerweiseFactory == null)
				{
					_logbuchVerweiseFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LogbuchVerweiseFactory(this.Adapter);
				}
				return _logbuchVerweiseFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the Lohnarten Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LohnartenFactory Lohnarten
		{
			get
			{
				if(_lohnartenFactory == null)
				{
					_lohnartenFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.LohnartenFactory(this.Adapter);
				}
				return _lohnartenFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the Mahntexte Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.MahntexteFactory Mahntexte
		{
			get
			{
				if(_mahntexteFactory == null)
				{
					_mahntexteFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.MahntexteFactory(this.Adapter);
				}
				return _mahntexteFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the Mandanten Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.MandantenFactory Mandanten
		{
			// The same pattern applies: the first read creates the instance, and every later read
			// returns it unchanged.
			get
			{
				if(_mandantenFactory == null)
				{
					_mandantenFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.MandantenFactory(this.Adapter);
				}
				return _mandantenFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the MandantenBenutzer Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.MandantenBenutzerFactory MandantenBenutzer
		{
			get
			{
				if(_mandantenBenutzerFactory == null)
				{
					_mandantenBenutzerFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.MandantenBenutzerFactory(this.Adapter);
				}
				return _mandantenBenutzerFactory;
			}
		}

		/// <summary>
		/// Gets an instance of the factory for the MandantenPerioden Entity type 
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.MandantenPeriodenFactory MandantenPerioden
		{
			get
			{
				if(_mandantenPeriodenFactory == null)
				{
					// This is the last factory in the class. A new entity type needs three things:
					// a field in the list above, a property built like this one, and a factory
					// type whose constructor takes the adapter.
					_mandantenPeriodenFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.MandantenPeriodenFactory(this.Adapter);
				}
				return _mandantenPeriodenFactory;
			}
		}
	}
}
