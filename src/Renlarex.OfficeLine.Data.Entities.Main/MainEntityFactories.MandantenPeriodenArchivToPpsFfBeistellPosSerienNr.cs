using Renlarex.OfficeLine.Data.Entities.Main.DataFactories;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	public partial class MainEntityFactories : EntityAdapterProvider
	{
		/// <summary>
		/// Create a MandantenPeriodenArchivFactory instance for the DBTable 'MandantenPeriodenArchiv'
		/// </summary>
		public MandantenPeriodenArchivFactory MandantenPeriodenArchiv
		{
            // The first read creates the factory and keeps it in a field. Every later read on this
            // instance returns that same object, so callers share one factory per table rather
            // than getting a new one each time.
            get 
			{ 
				// A null field means nothing has been built yet. Assigning null to the field later
				// would make the next read build a new factory.
				if (_mandantenPeriodenArchivFactory == null)
				{
					// The factory gets the Adapter value read at this moment. Swapping Adapter
					// after this point does not reach a factory that already exists.
					_mandantenPeriodenArchivFactory = new MandantenPeriodenArchivFactory(Adapter);
				}
				return _mandantenPeriodenArchivFactory;
			}
		}
		/// <summary>
		/// Create a MandantenPeriodenPlanungFactory instance for the DBTable 'MandantenPeriodenPlanung'
		/// </summary>
		public MandantenPeriodenPlanungFactory MandantenPeriodenPlanung
		{
            // Built on first read and reused afterwards, like the other table factories in this
            // class.
            get 
			{ 
				if (_mandantenPeriodenPlanungFactory == null)
				{
					// Bound to the Adapter in effect on first access.
					_mandantenPeriodenPlanungFactory = new MandantenPeriodenPlanungFactory(Adapter);
				}
				return _mandantenPeriodenPlanungFactory;
			}
		}
		/// <summary>
		/// Create a MitarbeiterFactory instance for the DBTable 'Mitarbeiter'
		/// </summary>
		public MitarbeiterFactory Mitarbeiter
		{
            // Same build-once pattern. Repeated reads return the identical MitarbeiterFactory, so
            // any state it keeps lasts for the life of this instance.
            get 
			{ 
				if (_mitarbeiterFactory == null)
				{
					_mitarbeiterFactory = new MitarbeiterFactory(Adapter);
				}
				return _mitarbeiterFactory;
			}
		}
		/// <summary>
		/// Create a MustervertragFactory instance for the DBTable 'Mustervertrag'
		/// </summary>
		public MustervertragFactory Mustervertrag
		{
            get 
			{ 
				if (_mustervertragFactory == null)
				{
					// Created only when first asked for. A table that is never touched never gets
					// a factory.
					_mustervertragFactory = new MustervertragFactory(Adapter);
				}
				return _mustervertragFactory;
			}
		}
		/// <summary>
		/// Create a MWMahnstapelFactory instance for the DBTable 'MWMahnstapel'
		/// </summary>
		public MWMahnstapelFactory MWMahnstapel
		{
            // The four MW factories each have their own field and are built separately. Reading
            // one does not create the others.
            get 
			{ 
				if (_mWMahnstapelFactory == null)
				{
					_mWMahnstapelFactory = new MWMahnstapelFactory(Adapter);
				}
				return _mWMahnstapelFactory;
			}
		}
		/// <summary>
		/// Create a MWMahnungenFactory instance for the DBTable 'MWMahnungen'
		/// </summary>
		public MWMahnungenFactory MWMahnungen
		{
            get 
			{ 
				if (_mWMahnungenFactory == null)
				{
					_mWMahnungenFactory = new MWMahnungenFactory(Adapter);
				}
				return _mWMahnungenFactory;
			}
		}
		/// <summary>
		/// Create a MWPositionenFactory instance for the DBTable 'MWPositionen'
		/// </summary>
		public MWPositionenFactory MWPositionen
		{
            get 
			{ 
				if (_mWPositionenFactory == null)
				{
					_mWPositionenFactory = new MWPositionenFactory(Adapter);
				}
				return _mWPositionenFactory;
			}
		}
		/// <summary>
		/// Create a MWStapeltexteFactory instance for the DBTable 'MWStapeltexte'
		/// </summary>
		public MWStapeltexteFactory MWStapeltexte
		{
            get 
			{ 
				if (_mWStapeltexteFactory == null)
				{
					_mWStapeltexteFactory = new MWStapeltexteFactory(Adapter);
				}
				return _mWStapeltexteFactory;
			}
		}
		/// <summary>
		/// Create a NakaErfassungFactory instance for the DBTable 'NakaErfassung'
		/// </summary>
		public NakaErfassungFactory NakaErfassung
		{
            get 
			{ 
				if (_nakaErfassungFactory == null)
				{
					_nakaErfassungFactory = new NakaErfassungFactory(Adapter);
				}
				return _nakaErfassungFactory;
			}
		}
		/// <summary>
		/// Create a NummernkreiseFactory instance for the DBTable 'Nummernkreise'
		/// </summary>
		public NummernkreiseFactory Nummernkreise
		{
            get 
			{ 
				if (_nummernkreiseFactory == null)
				{
					// Nummernkreise and NummernkreiseProtokoll are separate factories. Each is
					// created on its own first read.
					_nummernkreiseFactory = new NummernkreiseFactory(Adapter);
				}
				return _nummernkreiseFactory;
			}
		}
		/// <summary>
		/// Create a NummernkreiseProtokollFactory instance for the DBTable 'NummernkreiseProtokoll'
		/// </summary>
		public NummernkreiseProtokollFactory NummernkreiseProtokoll
		{
            get 
			{ 
				if (_nummernkreiseProtokollFactory == null)
				{
					_nummernkreiseProtokollFactory = new NummernkreiseProtokollFactory(Adapter);
				}
				return _nummernkreiseProtokollFactory;
			}
		}
		/// <summary>
		/// Create a OpHauptsatzFactory instance for the DBTable 'OpHauptsatz'
		/// </summary>
		public OpHauptsatzFactory OpHauptsatz
		{
            get 
			{ 
				// OpHauptsatz and OpNebensatz do not depend on each other here. Either can be read
				// first.
				if (_opHauptsatzFactory == null)
				{
					_opHauptsatzFactory = new OpHauptsatzFactory(Adapter);
				}
				return _opHauptsatzFactory;
			}
		}
		/// <summary>
		/// Create a OpNebensatzFactory instance for the DBTable 'OpNebensatz'
		/// </summary>
		public OpNebensatzFactory OpNebensatz
		{
            get 
			{ 
				if (_opNebensatzFactory == null)
				{
					_opNebensatzFactory = new OpNebensatzFactory(Adapter);
				}
				return _opNebensatzFactory;
			}
		}
		/// <summary>
		/// Create a PackmittelFactory instance for the DBTable 'Packmittel'
		/// </summary>
		public PackmittelFactory Packmittel
		{
            get 
			{ 
				if (_packmittelFactory == null)
				{
					_packmittelFactory = new PackmittelFactory(Adapter);
				}
				return _packmittelFactory;
			}
		}
		/// <summary>
		/// Create a PicklistenFactory instance for the DBTable 'Picklisten'
		/// </summary>
		public PicklistenFactory Picklisten
		{
            get 
			{ 
				// Each Picklisten factory below is built separately. Reading PicklistenPos does
				// not create the Picklisten factory.
				if (_picklistenFactory == null)
				{
					_picklistenFactory = new PicklistenFactory(Adapter);
				}
				return _picklistenFactory;
			}
		}
		/// <summary>
		/// Create a PicklistenPosFactory instance for the DBTable 'PicklistenPos'
		/// </summary>
		public PicklistenPosFactory PicklistenPos
		{
            get 
			{ 
				if (_picklistenPosFactory == null)
				{
					_picklistenPosFactory = new PicklistenPosFactory(Adapter);
				}
				return _picklistenPosFactory;
			}
		}
		/// <summary>
		/// Create a PicklistenPosChargenFactory instance for the DBTable 'PicklistenPosChargen'
		/// </summary>
		public PicklistenPosChargenFactory PicklistenPosChargen
		{
            get 
			{ 
				if (_picklistenPosChargenFactory == null)
				{
					_picklistenPosChargenFactory = new PicklistenPosChargenFactory(Adapter);
				}
				return _picklistenPosChargenFactory;
			}
		}
		/// <summary>
		/// Create a PicklistenPosFLifoFactory instance for the DBTable 'PicklistenPosFLifo'
		/// </summary>
		public PicklistenPosFLifoFactory PicklistenPosFLifo
		{
            get 
			{ 
				if (_picklistenPosFLifoFactory == null)
				{
					_picklistenPosFLifoFactory = new PicklistenPosFLifoFactory(Adapter);
				}
				return _picklistenPosFLifoFactory;
			}
		}
		/// <summary>
		/// Create a PicklistenPosSerienNrFactory instance for the DBTable 'PicklistenPosSerienNr'
		/// </summary>
		public PicklistenPosSerienNrFactory PicklistenPosSerienNr
		{
            get 
			{ 
				if (_picklistenPosSerienNrFactory == null)
				{
					_picklistenPosSerienNrFactory = new PicklistenPosSerienNrFactory(Adapter);
				}
				return _picklistenPosSerienNrFactory;
			}
		}
		/// <summary>
		/// Create a PJBelegeFactory instance for the DBTable 'PJBelege'
		/// </summary>
		public PJBelegeFactory PJBelege
		{
            get 
			{ 
				// The PJBelege factories are all created lazily and independently, each bound to
				// the Adapter current at its own first read.
				if (_pJBelegeFactory == null)
				{
					_pJBelegeFactory = new PJBelegeFactory(Adapter);
				}
				return _pJBelegeFactory;
			}
		}
		/// <summary>
		/// Create a PJBelegeInfoFactory instance for the DBTable 'PJBelegeInfo'
		/// </summary>
		public PJBelegeInfoFactory PJBelegeInfo
		{
            get 
			{ 
				if (_pJBelegeInfoFactory == null)
				{
					_pJBelegeInfoFactory = new PJBelegeInfoFactory(Adapter);
				}
				return _pJBelegeInfoFactory;
			}
		}
		/// <summary>
		/// Create a PJBelegePositionenFactory instance for the DBTable 'PJBelegePositionen'
		/// </summary>
		public PJBelegePositionenFactory PJBelegePositionen
		{
            get 
			{ 
				if (_pJBelegePositionenFactory == null)
				{
					_pJBelegePositionenFactory = new PJBelegePositionenFactory(Adapter);
				}
				return _pJBelegePositionenFactory;
			}
		}
		/// <summary>
		/// Create a PJBelegePositionenChargenFactory instance for the DBTable 'PJBelegePositionenChargen'
		/// </summary>
		public PJBelegePositionenChargenFactory PJBelegePositionenChargen
		{
            get 
			{ 
				if (_pJBelegePositionenChargenFactory == null)
				{
					_pJBelegePositionenChargenFactory = new PJBelegePositionenChargenFactory(Adapter);
				}
				return _pJBelegePositionenChargenFactory;
			}
		}
		/// <summary>
		/// Create a PJBelegePositionenLagerFactory instance for the DBTable 'PJBelegePositionenLager'
		/// </summary>
		public PJBelegePositionenLagerFactory PJBelegePositionenLager
		{
            get 
			{ 
				if (_pJBelegePositionenLagerFactory == null)
				{
					_pJBelegePositionenLagerFactory = new PJBelegePositionenLagerFactory(Adapter);
				}
				return _pJBelegePositionenLagerFactory;
			}
		}
		/// <summary>
		/// Create a PJBelegePositionenReferenzFactory instance for the DBTable 'PJBelegePositionenReferenz'
		/// </summary>
		public PJBelegePositionenReferenzFactory PJBelegePositionenReferenz
		{
            get 
			{ 
				if (_pJBelegePositionenReferenzFactory == null)
				{
					_pJBelegePositionenReferenzFactory = new PJBelegePositionenReferenzFactory(Adapter);
				}
				return _pJBelegePositionenReferenzFactory;
			}
		}
		/// <summary>
		/// Create a PJBelegePositionenSerienNrFactory instance for the DBTable 'PJBelegePositionenSerienNr'
		/// </summary>
		public PJBelegePositionenSerienNrFactory PJBelegePositionenSerienNr
		{
            get 
			{ 
				if (_pJBelegePositionenSerienNrFactory == null)
				{
					_pJBelegePositionenSerienNrFactory = new PJBelegePositionenSerienNrFactory(Adapter);
				}
				return _pJBelegePositionenSerienNrFactory;
			}
		}
		/// <summary>
		/// Create a PJBelegeSteuernFactory instance for the DBTable 'PJBelegeSteuern'
		/// </summary>
		public PJBelegeSteuernFactory PJBelegeSteuern
		{
            get 
			{ 
				if (_pJBelegeSteuernFactory == null)
				{
					_pJBelegeSteuernFactory = new PJBelegeSteuernFactory(Adapter);
				}
				return _pJBelegeSteuernFactory;
			}
		}
		/// <summary>
		/// Create a PJBelegeStuecklistenFactory instance for the DBTable 'PJBelegeStuecklisten'
		/// </summary>
		public PJBelegeStuecklistenFactory PJBelegeStuecklisten
		{
            get 
			{ 
				if (_pJBelegeStuecklistenFactory == null)
				{
					_pJBelegeStuecklistenFactory = new PJBelegeStuecklistenFactory(Adapter);
				}
				return _pJBelegeStuecklistenFactory;
			}
		}
		/// <summary>
		/// Create a PJBelegeZuschlaegeFactory instance for the DBTable 'PJBelegeZuschlaege'
		/// </summary>
		public PJBelegeZuschlaegeFactory PJBelegeZuschlaege
		{
            get 
			{ 
				if (_pJBelegeZuschlaegeFactory == null)
				{
					_pJBelegeZuschlaegeFactory = new PJBelegeZuschlaegeFactory(Adapter);
				}
				return _pJBelegeZuschlaegeFactory;
			}
		}
		/// <summary>
		/// Create a PJRechnungenFactory instance for the DBTable 'PJRechnungen'
		/// </summary>
		public PJRechnungenFactory PJRechnungen
		{
            get 
			{ 
				// PJRechnungen and PJRechnungenSteuer each keep their own instance. Reading one
				// leaves the other unbuilt.
				if (_pJRechnungenFactory == null)
				{
					_pJRechnungenFactory = new PJRechnungenFactory(Adapter);
				}
				return _pJRechnungenFactory;
			}
		}
		/// <summary>
		/// Create a PJRechnungenSteuerFactory instance for the DBTable 'PJRechnungenSteuer'
		/// </summary>
		public PJRechnungenSteuerFactory PJRechnungenSteuer
		{
            get 
			{ 
				if (_pJRechnungenSteuerFactory == null)
				{
					_pJRechnungenSteuerFactory = new PJRechnungenSteuerFactory(Adapter);
				}
				return _pJRechnungenSteuerFactory;
			}
		}
		/// <summary>
		/// Create a PKonfigAktionenFactory instance for the DBTable 'PKonfigAktionen'
		/// </summary>
		public PKonfigAktionenFactory PKonfigAktionen
		{
            get 
			{ 
				if (_pKonfigAktionenFactory == null)
				{
					// Created on demand from the Adapter current at that time, then kept for
					// reuse.
					_pKonfigAktionenFactory = new PKonfigAktionenFactory(Adapter);
				}
				return _pKonfigAktionenFactory;
			}
		}
		/// <summary>
		/// Create a PKonfigAktionsCodesFactory instance for the DBTable 'PKonfigAktionsCodes'
		/// </summary>
		public PKonfigAktionsCodesFactory PKonfigAktionsCodes
		{
            get 
			{ 
				if (_pKonfigAktionsCodesFactory == null)
				{
					_pKonfigAktionsCodesFactory = new PKonfigAktionsCodesFactory(Adapter);
				}
				return _pKonfigAktionsCodesFactory;
			}
		}
		/// <summary>
		/// Create a PlanungVerteilungFactory instance for the DBTable 'PlanungVerteilung'
		/// </summary>
		public PlanungVerteilungFactory PlanungVerteilung
		{
            get 
			{ 
				if (_planungVerteilungFactory == null)
				{
					// Same build-once rule: the first read creates the factory and later reads
					// return that instance.
					_planungVerteilungFactory = new PlanungVerteilungFactory(Adapter);
				}
				return _planungVerteilungFactory;
			}
		}
		/// <summary>
		/// Create a PpsArbeitsgaengeFactory instance for the DBTable 'PpsArbeitsgaenge'
		/// </summary>
		public PpsArbeitsgaengeFactory PpsArbeitsgaenge
		{
            get 
			{ 
				if (_ppsArbeitsgaengeFactory == null)
				{
					// The Pps factories follow the same lazy rule. None is created until its
					// property is read.
					_ppsArbeitsgaengeFactory = new PpsArbeitsgaengeFactory(Adapter);
				}
				return _ppsArbeitsgaengeFactory;
			}
		}
		/// <summary>
		/// Create a PpsArbeitsplaetzeFactory instance for the DBTable 'PpsArbeitsplaetze'
		/// </summary>
		public PpsArbeitsplaetzeFactory PpsArbeitsplaetze
		{
            get 
			{ 
				if (_ppsArbeitsplaetzeFactory == null)
				{
					_ppsArbeitsplaetzeFactory = new PpsArbeitsplaetzeFactory(Adapter);
				}
				return _ppsArbeitsplaetzeFactory;
			}
		}
		/// <summary>
		/// Create a PpsArtikelSplitFactory instance for the DBTable 'PpsArtikelSplit'
		/// </summary>
		public PpsArtikelSplitFactory PpsArtikelSplit
		{
            get 
			{ 
				if (_ppsArtikelSplitFactory == null)
				{
					_ppsArtikelSplitFactory = new PpsArtikelSplitFactory(Adapter);
				}
				return _ppsArtikelSplitFactory;
			}
		}
		/// <summary>
		/// Create a PpsBdeApFactory instance for the DBTable 'PpsBdeAp'
		/// </summary>
		public PpsBdeApFactory PpsBdeAp
		{
            get 
			{ 
				if (_ppsBdeApFactory == null)
				{
					// The PpsBde factories each have their own field. Reading one does not create
					// any related factory.
					_ppsBdeApFactory = new PpsBdeApFactory(Adapter);
				}
				return _ppsBdeApFactory;
			}
		}
		/// <summary>
		/// Create a PpsBdeImportServerFactory instance for the DBTable 'PpsBdeImportServer'
		/// </summary>
		public PpsBdeImportServerFactory PpsBdeImportServer
		{
            get 
			{ 
				if (_ppsBdeImportServerFactory == null)
				{
					_ppsBdeImportServerFactory = new PpsBdeImportServerFactory(Adapter);
				}
				return _ppsBdeImportServerFactory;
			}
		}
		/// <summary>
		/// Create a PpsBdeKommtGehtFactory instance for the DBTable 'PpsBdeKommtGeht'
		/// </summary>
		public PpsBdeKommtGehtFactory PpsBdeKommtGeht
		{
            get 
			{ 
				if (_ppsBdeKommtGehtFactory == null)
				{
					_ppsBdeKommtGehtFactory = new PpsBdeKommtGehtFactory(Adapter);
				}
				return _ppsBdeKommtGehtFactory;
			}
		}
		/// <summary>
		/// Create a PpsBdeMaFmFactory instance for the DBTable 'PpsBdeMaFm'
		/// </summary>
		public PpsBdeMaFmFactory PpsBdeMaFm
		{
            get 
			{ 
				if (_ppsBdeMaFmFactory == null)
				{
					// The PpsBdeMaFm factories are built one at a time on first read. Their order
					// of access does not matter.
					_ppsBdeMaFmFactory = new PpsBdeMaFmFactory(Adapter);
				}
				return _ppsBdeMaFmFactory;
			}
		}
		/// <summary>
		/// Create a PpsBdeMaFmArtFactory instance for the DBTable 'PpsBdeMaFmArt'
		/// </summary>
		public PpsBdeMaFmArtFactory PpsBdeMaFmArt
		{
            get 
			{ 
				if (_ppsBdeMaFmArtFactory == null)
				{
					_ppsBdeMaFmArtFactory = new PpsBdeMaFmArtFactory(Adapter);
				}
				return _ppsBdeMaFmArtFactory;
			}
		}
		/// <summary>
		/// Create a PpsBdeMaFmArtLpFactory instance for the DBTable 'PpsBdeMaFmArtLp'
		/// </summary>
		public PpsBdeMaFmArtLpFactory PpsBdeMaFmArtLp
		{
            get 
			{ 
				if (_ppsBdeMaFmArtLpFactory == null)
				{
					_ppsBdeMaFmArtLpFactory = new PpsBdeMaFmArtLpFactory(Adapter);
				}
				return _ppsBdeMaFmArtLpFactory;
			}
		}
		/// <summary>
		/// Create a PpsBdeMaFmArtLpChargenFactory instance for the DBTable 'PpsBdeMaFmArtLpChargen'
		/// </summary>
		public PpsBdeMaFmArtLpChargenFactory PpsBdeMaFmArtLpChargen
		{
            get 
			{ 
				if (_ppsBdeMaFmArtLpChargenFactory == null)
				{
					_ppsBdeMaFmArtLpChargenFactory = new PpsBdeMaFmArtLpChargenFactory(Adapter);
				}
				return _ppsBdeMaFmArtLpChargenFactory;
			}
		}
		/// <summary>
		/// Create a PpsBdeMaFmArtLpSerienNrFactory instance for the DBTable 'PpsBdeMaFmArtLpSerienNr'
		/// </summary>
		public PpsBdeMaFmArtLpSerienNrFactory PpsBdeMaFmArtLpSerienNr
		{
            get 
			{ 
				if (_ppsBdeMaFmArtLpSerienNrFactory == null)
				{
					_ppsBdeMaFmArtLpSerienNrFactory = new PpsBdeMaFmArtLpSerienNrFactory(Adapter);
				}
				return _ppsBdeMaFmArtLpSerienNrFactory;
			}
		}
		/// <summary>
		/// Create a PpsBdeStempelFactory instance for the DBTable 'PpsBdeStempel'
		/// </summary>
		public PpsBdeStempelFactory PpsBdeStempel
		{
            get 
			{ 
				if (_ppsBdeStempelFactory == null)
				{
					// The PpsBdeStempel factories are created lazily and independently, like the
					// rest.
					_ppsBdeStempelFactory = new PpsBdeStempelFactory(Adapter);
				}
				return _ppsBdeStempelFactory;
			}
		}
		/// <summary>
		/// Create a PpsBdeStempelLpFactory instance for the DBTable 'PpsBdeStempelLp'
		/// </summary>
		public PpsBdeStempelLpFactory PpsBdeStempelLp
		{
            get 
			{ 
				if (_ppsBdeStempelLpFactory == null)
				{
					_ppsBdeStempelLpFactory = new PpsBdeStempelLpFactory(Adapter);
				}
				return _ppsBdeStempelLpFactory;
			}
		}
		/// <summary>
		/// Create a PpsBdeStempelLpChargenFactory instance for the DBTable 'PpsBdeStempelLpChargen'
		/// </summary>
		public PpsBdeStempelLpChargenFactory PpsBdeStempelLpChargen
		{
            get 
			{ 
				if (_ppsBdeStempelLpChargenFactory == null)
				{
					_ppsBdeStempelLpChargenFactory = new PpsBdeStempelLpChargenFactory(Adapter);
				}
				return _ppsBdeStempelLpChargenFactory;
			}
		}
		/// <summary>
		/// Create a PpsBdeStempelLpSerienNrFactory instance for the DBTable 'PpsBdeStempelLpSerienNr'
		/// </summary>
		public PpsBdeStempelLpSerienNrFactory PpsBdeStempelLpSerienNr
		{
            get 
			{ 
				if (_ppsBdeStempelLpSerienNrFactory == null)
				{
					_ppsBdeStempelLpSerienNrFactory = new PpsBdeStempelLpSerienNrFactory(Adapter);
				}
				return _ppsBdeStempelLpSerienNrFactory;
			}
		}
		/// <summary>
		/// Create a PpsBdeStempelSplitFactory instance for the DBTable 'PpsBdeStempelSplit'
		/// </summary>
		public PpsBdeStempelSplitFactory PpsBdeStempelSplit
		{
            get 
			{ 
				if (_ppsBdeStempelSplitFactory == null)
				{
					_ppsBdeStempelSplitFactory = new PpsBdeStempelSplitFactory(Adapter);
				}
				return _ppsBdeStempelSplitFactory;
			}
		}
		/// <summary>
		/// Create a PpsBdeTerminalFactory instance for the DBTable 'PpsBdeTerminal'
		/// </summary>
		public PpsBdeTerminalFactory PpsBdeTerminal
		{
            get 
			{ 
				if (_ppsBdeTerminalFactory == null)
				{
					_ppsBdeTerminalFactory = new PpsBdeTerminalFactory(Adapter);
				}
				return _ppsBdeTerminalFactory;
			}
		}
		/// <summary>
		/// Create a PpsBrowserFactory instance for the DBTable 'PpsBrowser'
		/// </summary>
		public PpsBrowserFactory PpsBrowser
		{
            get 
			{ 
				if (_ppsBrowserFactory == null)
				{
					// PpsBrowser and PpsBrowserFields are separate factories, each bound to the
					// Adapter on its own first access.
					_ppsBrowserFactory = new PpsBrowserFactory(Adapter);
				}
				return _ppsBrowserFactory;
			}
		}
		/// <summary>
		/// Create a PpsBrowserFieldsFactory instance for the DBTable 'PpsBrowserFields'
		/// </summary>
		public PpsBrowserFieldsFactory PpsBrowserFields
		{
            get 
			{ 
				if (_ppsBrowserFieldsFactory == null)
				{
					_ppsBrowserFieldsFactory = new PpsBrowserFieldsFactory(Adapter);
				}
				return _ppsBrowserFieldsFactory;
			}
		}
		/// <summary>
		/// Create a PpsChangeHeaderFactory instance for the DBTable 'PpsChangeHeader'
		/// </summary>
		public PpsChangeHeaderFactory PpsChangeHeader
		{
            get 
			{ 
				if (_ppsChangeHeaderFactory == null)
				{
					// PpsChangeHeader and PpsChangePos each build on their own first read.
					_ppsChangeHeaderFactory = new PpsChangeHeaderFactory(Adapter);
				}
				return _ppsChangeHeaderFactory;
			}
		}
		/// <summary>
		/// Create a PpsChangePosFactory instance for the DBTable 'PpsChangePos'
		/// </summary>
		public PpsChangePosFactory PpsChangePos
		{
            get 
			{ 
				if (_ppsChangePosFactory == null)
				{
					_ppsChangePosFactory = new PpsChangePosFactory(Adapter);
				}
				return _ppsChangePosFactory;
			}
		}
		/// <summary>
		/// Create a PpsDispostapelFactory instance for the DBTable 'PpsDispostapel'
		/// </summary>
		public PpsDispostapelFactory PpsDispostapel
		{
            get 
			{ 
				if (_ppsDispostapelFactory == null)
				{
					// Created once per instance, then reused.
					_ppsDispostapelFactory = new PpsDispostapelFactory(Adapter);
				}
				return _ppsDispostapelFactory;
			}
		}
		/// <summary>
		/// Create a PpsDispostapelPositionenFactory instance for the DBTable 'PpsDispostapelPositionen'
		/// </summary>
		public PpsDispostapelPositionenFactory PpsDispostapelPositionen
		{
            get 
			{ 
				if (_ppsDispostapelPositionenFactory == null)
				{
					_ppsDispostapelPositionenFactory = new PpsDispostapelPositionenFactory(Adapter);
				}
				return _ppsDispostapelPositionenFactory;
			}
		}
		/// <summary>
		/// Create a PpsEkRueckmeldungFactory instance for the DBTable 'PpsEkRueckmeldung'
		/// </summary>
		public PpsEkRueckmeldungFactory PpsEkRueckmeldung
		{
            get 
			{ 
				if (_ppsEkRueckmeldungFactory == null)
				{
					_ppsEkRueckmeldungFactory = new PpsEkRueckmeldungFactory(Adapter);
				}
				return _ppsEkRueckmeldungFactory;
			}
		}
		/// <summary>
		/// Create a PpsEkZuordnungFactory instance for the DBTable 'PpsEkZuordnung'
		/// </summary>
		public PpsEkZuordnungFactory PpsEkZuordnung
		{
            get 
			{ 
				if (_ppsEkZuordnungFactory == null)
				{
					_ppsEkZuordnungFactory = new PpsEkZuordnungFactory(Adapter);
				}
				return _ppsEkZuordnungFactory;
			}
		}
		/// <summary>
		/// Create a PpsFaBelegeFactory instance for the DBTable 'PpsFaBelege'
		/// </summary>
		public PpsFaBelegeFactory PpsFaBelege
		{
            get 
			{ 
				if (_ppsFaBelegeFactory == null)
				{
					// The PpsFaBelege factories each keep their own lazily created instance.
					_ppsFaBelegeFactory = new PpsFaBelegeFactory(Adapter);
				}
				return _ppsFaBelegeFactory;
			}
		}
		/// <summary>
		/// Create a PpsFaBelegeAGPositionenFactory instance for the DBTable 'PpsFaBelegeAGPositionen'
		/// </summary>
		public PpsFaBelegeAGPositionenFactory PpsFaBelegeAGPositionen
		{
            get 
			{ 
				if (_ppsFaBelegeAGPositionenFactory == null)
				{
					_ppsFaBelegeAGPositionenFactory = new PpsFaBelegeAGPositionenFactory(Adapter);
				}
				return _ppsFaBelegeAGPositionenFactory;
			}
		}
		/// <summary>
		/// Create a PpsFaBelegeBedarfVerursacherFactory instance for the DBTable 'PpsFaBelegeBedarfVerursacher'
		/// </summary>
		public PpsFaBelegeBedarfVerursacherFactory PpsFaBelegeBedarfVerursacher
		{
            get 
			{ 
				if (_ppsFaBelegeBedarfVerursacherFactory == null)
				{
					_ppsFaBelegeBedarfVerursacherFactory = new PpsFaBelegeBedarfVerursacherFactory(Adapter);
				}
				return _ppsFaBelegeBedarfVerursacherFactory;
			}
		}
		/// <summary>
		/// Create a PpsFaBelegeBedarfVerursacherProtokollFactory instance for the DBTable 'PpsFaBelegeBedarfVerursacherProtokoll'
		/// </summary>
		public PpsFaBelegeBedarfVerursacherProtokollFactory PpsFaBelegeBedarfVerursacherProtokoll
		{
            get 
			{ 
				if (_ppsFaBelegeBedarfVerursacherProtokollFactory == null)
				{
					_ppsFaBelegeBedarfVerursacherProtokollFactory = new PpsFaBelegeBedarfVerursacherProtokollFactory(Adapter);
				}
				return _ppsFaBelegeBedarfVerursacherProtokollFactory;
			}
		}
		/// <summary>
		/// Create a PpsFaBelegePositionenFactory instance for the DBTable 'PpsFaBelegePositionen'
		/// </summary>
		public PpsFaBelegePositionenFactory PpsFaBelegePositionen
		{
            get 
			{ 
				if (_ppsFaBelegePositionenFactory == null)
				{
					_ppsFaBelegePositionenFactory = new PpsFaBelegePositionenFactory(Adapter);
				}
				return _ppsFaBelegePositionenFactory;
			}
		}
		/// <summary>
		/// Create a PpsFaBelegePosProtokollFactory instance for the DBTable 'PpsFaBelegePosProtokoll'
		/// </summary>
		public PpsFaBelegePosProtokollFactory PpsFaBelegePosProtokoll
		{
            get 
			{ 
				if (_ppsFaBelegePosProtokollFactory == null)
				{
					_ppsFaBelegePosProtokollFactory = new PpsFaBelegePosProtokollFactory(Adapter);
				}
				return _ppsFaBelegePosProtokollFactory;
			}
		}
		/// <summary>
		/// Create a PpsFaBelegeProtokollFactory instance for the DBTable 'PpsFaBelegeProtokoll'
		/// </summary>
		public PpsFaBelegeProtokollFactory PpsFaBelegeProtokoll
		{
            get 
			{ 
				if (_ppsFaBelegeProtokollFactory == null)
				{
					_ppsFaBelegeProtokollFactory = new PpsFaBelegeProtokollFactory(Adapter);
				}
				return _ppsFaBelegeProtokollFactory;
			}
		}
		/// <summary>
		/// Create a PpsFfApMaRueckmeldungFactory instance for the DBTable 'PpsFfApMaRueckmeldung'
		/// </summary>
		public PpsFfApMaRueckmeldungFactory PpsFfApMaRueckmeldung
		{
            get 
			{ 
				if (_ppsFfApMaRueckmeldungFactory == null)
				{
					// Built on first read from the Adapter current at that moment, then returned
					// unchanged on every later read.
					_ppsFfApMaRueckmeldungFactory = new PpsFfApMaRueckmeldungFactory(Adapter);
				}
				return _ppsFfApMaRueckmeldungFactory;
			}
		}
		/// <summary>
		/// Create a PpsFfBeistellFactory instance for the DBTable 'PpsFfBeistell'
		/// </summary>
		public PpsFfBeistellFactory PpsFfBeistell
		{
            get 
			{ 
				if (_ppsFfBeistellFactory == null)
				{
					// The PpsFfBeistell factories are created independently. Reading a position
					// factory does not create the header factory.
					_ppsFfBeistellFactory = new PpsFfBeistellFactory(Adapter);
				}
				return _ppsFfBeistellFactory;
			}
		}
		/// <summary>
		/// Create a PpsFfBeistellPosFactory instance for the DBTable 'PpsFfBeistellPos'
		/// </summary>
		public PpsFfBeistellPosFactory PpsFfBeistellPos
		{
            get 
			{ 
				if (_ppsFfBeistellPosFactory == null)
				{
					_ppsFfBeistellPosFactory = new PpsFfBeistellPosFactory(Adapter);
				}
				return _ppsFfBeistellPosFactory;
			}
		}
		/// <summary>
		/// Create a PpsFfBeistellPosChargenFactory instance for the DBTable 'PpsFfBeistellPosChargen'
		/// </summary>
		public PpsFfBeistellPosChargenFactory PpsFfBeistellPosChargen
		{
            get 
			{ 
				if (_ppsFfBeistellPosChargenFactory == null)
				{
					_ppsFfBeistellPosChargenFactory = new PpsFfBeistellPosChargenFactory(Adapter);
				}
				return _ppsFfBeistellPosChargenFactory;
			}
		}
		/// <summary>
		/// Create a PpsFfBeistellPosLagerFactory instance for the DBTable 'PpsFfBeistellPosLager'
		/// </summary>
		public PpsFfBeistellPosLagerFactory PpsFfBeistellPosLager
		{
            get 
			{ 
				if (_ppsFfBeistellPosLagerFactory == null)
				{
					_ppsFfBeistellPosLagerFactory = new PpsFfBeistellPosLagerFactory(Adapter);
				}
				return _ppsFfBeistellPosLagerFactory;
			}
		}
		/// <summary>
		/// Create a PpsFfBeistellPosSerienNrFactory instance for the DBTable 'PpsFfBeistellPosSerienNr'
		/// </summary>
		public PpsFfBeistellPosSerienNrFactory PpsFfBeistellPosSerienNr
		{
            get 
			{ 
				if (_ppsFfBeistellPosSerienNrFactory == null)
				{
					_ppsFfBeistellPosSerienNrFactory = new PpsFfBeistellPosSerienNrFactory(Adapter);
				}
				return _ppsFfBeistellPosSerienNrFactory;
			}
		}
	}
}
