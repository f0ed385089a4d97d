/*
 * Hands out one data factory object per property, each built on first read and then kept for reuse
 * by this provider. Every getter follows the same steps: check its own backing field for null,
 * build the factory from the Adapter inherited from EntityAdapterProvider if needed, store it, and
 * return the stored object. The only state the getters share is that inherited Adapter. Each
 * property reads and writes only its own field, so no call order is needed and reading one
 * property never builds another's factory. For example, a first read of TempKreditlimit builds
 * that factory, while TempKreditlimit1 stays null until it is read.
 */
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>Factory class which is able to create all Entity Factory objects in this namespace.</summary>
	public partial class MainEntityFactories : EntityAdapterProvider
	{
		/// <summary>Gets/ the TempBuchungserfassungAbschlussFactory instance</summary>
		public DataFactories.TempBuchungserfassungAbschlussFactory TempBuchungserfassungAbschluss
		{ 
			// The property has only a getter, so callers can reach this factory but cannot replace
			// or clear the cached instance through it.
			get
			{ 
				// A null field means no factory has been built yet; nothing here resets the field,
				// so this branch runs only until the first construction succeeds.
				if (_tempBuchungserfassungAbschlussFactory == null)
				{ 
					// The factory is handed whatever base.Adapter returns at this moment; later
					// reads return the stored object and do not consult Adapter again.
					_tempBuchungserfassungAbschlussFactory = new DataFactories.TempBuchungserfassungAbschlussFactory(base.Adapter);
				}
				// After the first read, each later read returns this same object, so two reads of
				// the property are reference-equal.
				return _tempBuchungserfassungAbschlussFactory; 
			}
		}
		/// <summary>Gets/ the TempBuchungserfassungAkzFactory instance</summary>
		public DataFactories.TempBuchungserfassungAkzFactory TempBuchungserfassungAkz
		{ 
			// Works like the getter above: the first read builds and stores the factory, and later
			// reads reuse it.
			get
			{ 
				if (_tempBuchungserfassungAkzFactory == null)
				{ 
					// If this constructor throws, the field stays null, so the exception reaches
					// the caller and the next read tries again from scratch.
					_tempBuchungserfassungAkzFactory = new DataFactories.TempBuchungserfassungAkzFactory(base.Adapter);
				}
				return _tempBuchungserfassungAkzFactory; 
			}
		}
		/// <summary>Gets/ the TempBuchungserfassungOpFactory instance</summary>
		public DataFactories.TempBuchungserfassungOpFactory TempBuchungserfassungOp
		{ 
			// This getter touches only its own field, so reading it leaves every other factory in
			// this class unbuilt.
			get
			{ 
				if (_tempBuchungserfassungOpFactory == null)
				{ 
					_tempBuchungserfassungOpFactory = new DataFactories.TempBuchungserfassungOpFactory(base.Adapter);
				}
				return _tempBuchungserfassungOpFactory; 
			}
		}
		/// <summary>Gets/ the TempBuchungserfassungSDivFactory instance</summary>
		public DataFactories.TempBuchungserfassungSDivFactory TempBuchungserfassungSDiv
		{ 
			// Lazy creation means the factory costs nothing until this property is first read.
			get
			{ 
				if (_tempBuchungserfassungSDivFactory == null)
				{ 
					_tempBuchungserfassungSDivFactory = new DataFactories.TempBuchungserfassungSDivFactory(base.Adapter);
				}
				return _tempBuchungserfassungSDivFactory; 
			}
		}
		/// <summary>Gets/ the TempBuchungserfassungTDivFactory instance</summary>
		public DataFactories.TempBuchungserfassungTDivFactory TempBuchungserfassungTDiv
		{ 
			// The first read builds the factory from the current Adapter; later reads skip
			// construction and return the stored object.
			get
			{ 
				if (_tempBuchungserfassungTDivFactory == null)
				{ 
					_tempBuchungserfassungTDivFactory = new DataFactories.TempBuchungserfassungTDivFactory(base.Adapter);
				}
				return _tempBuchungserfassungTDivFactory; 
			}
		}
		/// <summary>Gets/ the TempBuchungsnachweisFactory instance</summary>
		public DataFactories.TempBuchungsnachweisFactory TempBuchungsnachweis
		{ 
			// As with its neighbours, the stored factory is kept for the life of this provider
			// object, because nothing shown clears the field.
			get
			{ 
				if (_tempBuchungsnachweisFactory == null)
				{ 
					_tempBuchungsnachweisFactory = new DataFactories.TempBuchungsnachweisFactory(base.Adapter);
				}
				return _tempBuchungsnachweisFactory; 
			}
		}
		/// <summary>Gets/ the TempCheflisteFactory instance</summary>
		public DataFactories.TempCheflisteFactory TempChefliste
		{ 
			// Reading this property repeatedly builds the factory only once.
			get
			{ 
				if (_tempCheflisteFactory == null)
				{ 
					_tempCheflisteFactory = new DataFactories.TempCheflisteFactory(base.Adapter);
				}
				return _tempCheflisteFactory; 
			}
		}
		/// <summary>Gets/ the TempCheflisteLieferbareAuftraegeFactory instance</summary>
		public DataFactories.TempCheflisteLieferbareAuftraegeFactory TempCheflisteLieferbareAuftraege
		{ 
			// Trace: first read finds the field null, constructs, stores and returns object A;
			// second read finds A, skips construction and returns A.
			get
			{ 
				if (_tempCheflisteLieferbareAuftraegeFactory == null)
				{ 
					_tempCheflisteLieferbareAuftraegeFactory = new DataFactories.TempCheflisteLieferbareAuftraegeFactory(base.Adapter);
				}
				return _tempCheflisteLieferbareAuftraegeFactory; 
			}
		}
		/// <summary>Gets/ the TempDataContainerFactory instance</summary>
		public DataFactories.TempDataContainerFactory TempDataContainer
		{ 
			// The null check and the assignment share one field, so this getter cannot return a
			// factory stored for another property.
			get
			{ 
				if (_tempDataContainerFactory == null)
				{ 
					_tempDataContainerFactory = new DataFactories.TempDataContainerFactory(base.Adapter);
				}
				return _tempDataContainerFactory; 
			}
		}
		/// <summary>Gets/ the TempDatendiagnoseFactory instance</summary>
		public DataFactories.TempDatendiagnoseFactory TempDatendiagnose
		{ 
			// The factory is created only when this property is read, and the Adapter value is
			// fixed for it at that moment.
			get
			{ 
				if (_tempDatendiagnoseFactory == null)
				{ 
					_tempDatendiagnoseFactory = new DataFactories.TempDatendiagnoseFactory(base.Adapter);
				}
				return _tempDatendiagnoseFactory; 
			}
		}
		/// <summary>Gets/ the TempDatevExportFactory instance</summary>
		public DataFactories.TempDatevExportFactory TempDatevExport
		{ 
			// Reading this getter does not build any of the other factories exposed here.
			get
			{ 
				if (_tempDatevExportFactory == null)
				{ 
					_tempDatevExportFactory = new DataFactories.TempDatevExportFactory(base.Adapter);
				}
				return _tempDatevExportFactory; 
			}
		}
		/// <summary>Gets/ the TempDatevExportBeschriftungenFactory instance</summary>
		public DataFactories.TempDatevExportBeschriftungenFactory TempDatevExportBeschriftungen
		{ 
			// Once built, the same factory object is handed to every caller that reads this
			// property from this provider.
			get
			{ 
				if (_tempDatevExportBeschriftungenFactory == null)
				{ 
					_tempDatevExportBeschriftungenFactory = new DataFactories.TempDatevExportBeschriftungenFactory(base.Adapter);
				}
				return _tempDatevExportBeschriftungenFactory; 
			}
		}
		/// <summary>Gets/ the TempDatevFehlerprotokollFactory instance</summary>
		public DataFactories.TempDatevFehlerprotokollFactory TempDatevFehlerprotokoll
		{ 
			// A constructor exception leaves the field null, so callers see the failure and a
			// later read retries.
			get
			{ 
				if (_tempDatevFehlerprotokollFactory == null)
				{ 
					_tempDatevFehlerprotokollFactory = new DataFactories.TempDatevFehlerprotokollFactory(base.Adapter);
				}
				return _tempDatevFehlerprotokollFactory; 
			}
		}
		/// <summary>Gets/ the TempDatevImportProtokollFactory instance</summary>
		public DataFactories.TempDatevImportProtokollFactory TempDatevImportProtokoll
		{ 
			// Built on first use from base.Adapter and then reused; no setter exists to swap it.
			get
			{ 
				if (_tempDatevImportProtokollFactory == null)
				{ 
					_tempDatevImportProtokollFactory = new DataFactories.TempDatevImportProtokollFactory(base.Adapter);
				}
				return _tempDatevImportProtokollFactory; 
			}
		}
		/// <summary>Gets/ the TempDublettenAdressenFactory instance</summary>
		public DataFactories.TempDublettenAdressenFactory TempDublettenAdressen
		{ 
			// Each read after the first returns the stored reference without touching Adapter.
			get
			{ 
				if (_tempDublettenAdressenFactory == null)
				{ 
					_tempDublettenAdressenFactory = new DataFactories.TempDublettenAdressenFactory(base.Adapter);
				}
				return _tempDublettenAdressenFactory; 
			}
		}
		/// <summary>Gets/ the TempDublettenAdressenOnlineFactory instance</summary>
		public DataFactories.TempDublettenAdressenOnlineFactory TempDublettenAdressenOnline
		{ 
			// Separate field, separate instance: this factory is built and stored apart from the
			// one returned by TempDublettenAdressen.
			get
			{ 
				if (_tempDublettenAdressenOnlineFactory == null)
				{ 
					_tempDublettenAdressenOnlineFactory = new DataFactories.TempDublettenAdressenOnlineFactory(base.Adapter);
				}
				return _tempDublettenAdressenOnlineFactory; 
			}
		}
		/// <summary>Gets/ the TempGRPRessourcenbelegungFactory instance</summary>
		public DataFactories.TempGRPRessourcenbelegungFactory TempGRPRessourcenbelegung
		{ 
			// The getter runs construction at most once per successful build and otherwise only
			// returns the field.
			get
			{ 
				if (_tempGRPRessourcenbelegungFactory == null)
				{ 
					_tempGRPRessourcenbelegungFactory = new DataFactories.TempGRPRessourcenbelegungFactory(base.Adapter);
				}
				return _tempGRPRessourcenbelegungFactory; 
			}
		}
		/// <summary>Gets/ the TempGSProtokollFactory instance</summary>
		public DataFactories.TempGSProtokollFactory TempGSProtokoll
		{ 
			// Same lazy pattern: null field means build from Adapter, non-null means return the
			// stored object.
			get
			{ 
				if (_tempGSProtokollFactory == null)
				{ 
					_tempGSProtokollFactory = new DataFactories.TempGSProtokollFactory(base.Adapter);
				}
				return _tempGSProtokollFactory; 
			}
		}
		/// <summary>Gets/ the TempIntrastatMeldungFactory instance</summary>
		public DataFactories.TempIntrastatMeldungFactory TempIntrastatMeldung
		{ 
			// The factory exists only after this property has been read at least once.
			get
			{ 
				if (_tempIntrastatMeldungFactory == null)
				{ 
					_tempIntrastatMeldungFactory = new DataFactories.TempIntrastatMeldungFactory(base.Adapter);
				}
				return _tempIntrastatMeldungFactory; 
			}
		}
		/// <summary>Gets/ the TempKonsolidierungFehlerFactory instance</summary>
		public DataFactories.TempKonsolidierungFehlerFactory TempKonsolidierungFehler
		{ 
			// Reading this property does not also build the factory behind
			// TempKonsolidierungProtokoll; each has its own field and check.
			get
			{ 
				if (_tempKonsolidierungFehlerFactory == null)
				{ 
					_tempKonsolidierungFehlerFactory = new DataFactories.TempKonsolidierungFehlerFactory(base.Adapter);
				}
				return _tempKonsolidierungFehlerFactory; 
			}
		}
		/// <summary>Gets/ the TempKonsolidierungProtokollFactory instance</summary>
		public DataFactories.TempKonsolidierungProtokollFactory TempKonsolidierungProtokoll
		{ 
			// First read builds the factory from the inherited Adapter; every later read reuses
			// that object.
			get
			{ 
				if (_tempKonsolidierungProtokollFactory == null)
				{ 
					_tempKonsolidierungProtokollFactory = new DataFactories.TempKonsolidierungProtokollFactory(base.Adapter);
				}
				return _tempKonsolidierungProtokollFactory; 
			}
		}
		/// <summary>Gets/ the TempKostenumsatzFactory instance</summary>
		public DataFactories.TempKostenumsatzFactory TempKostenumsatz
		{ 
			// The factory here is independent of TempKostenumsatzBG; reading either property
			// builds only its own factory.
			get
			{ 
				if (_tempKostenumsatzFactory == null)
				{ 
					_tempKostenumsatzFactory = new DataFactories.TempKostenumsatzFactory(base.Adapter);
				}
				return _tempKostenumsatzFactory; 
			}
		}
		/// <summary>Gets/ the TempKostenumsatzBGFactory instance</summary>
		public DataFactories.TempKostenumsatzBGFactory TempKostenumsatzBG
		{ 
			// Construction happens inside the null check, so Adapter is read only on the read that
			// builds the factory.
			get
			{ 
				if (_tempKostenumsatzBGFactory == null)
				{ 
					_tempKostenumsatzBGFactory = new DataFactories.TempKostenumsatzBGFactory(base.Adapter);
				}
				return _tempKostenumsatzBGFactory; 
			}
		}
		/// <summary>Gets/ the TempKreditlimitFactory instance</summary>
		public DataFactories.TempKreditlimitFactory TempKreditlimit
		{ 
			// Reading TempKreditlimit and then TempKreditlimit1 builds two distinct factories of
			// two different types, each stored in its own field.
			get
			{ 
				if (_tempKreditlimitFactory == null)
				{ 
					_tempKreditlimitFactory = new DataFactories.TempKreditlimitFactory(base.Adapter);
				}
				return _tempKreditlimitFactory; 
			}
		}
		/// <summary>Gets/ the TempKreditlimit1Factory instance</summary>
		public DataFactories.TempKreditlimit1Factory TempKreditlimit1
		{ 
			// Like the other getters, this one keeps the first successfully built factory and
			// returns it from then on.
			get
			{ 
				if (_tempKreditlimit1Factory == null)
				{ 
					_tempKreditlimit1Factory = new DataFactories.TempKreditlimit1Factory(base.Adapter);
				}
				return _tempKreditlimit1Factory; 
			}
		}
		/// <summary>Gets/ the TempLagerbewertungFactory instance</summary>
		public DataFactories.TempLagerbewertungFactory TempLagerbewertung
		{ 
			// If the constructor throws, nothing is stored, so the next read repeats the attempt.
			get
			{ 
				if (_tempLagerbewertungFactory == null)
				{ 
					_tempLagerbewertungFactory = new DataFactories.TempLagerbewertungFactory(base.Adapter);
				}
				return _tempLagerbewertungFactory; 
			}
		}
		/// <summary>Gets/ the TempLieferantenpreiseFactory instance</summary>
		public DataFactories.TempLieferantenpreiseFactory TempLieferantenpreise
		{ 
			// The stored factory outlives any single read and is shared by all readers of this
			// provider.
			get
			{ 
				if (_tempLieferantenpreiseFactory == null)
				{ 
					_tempLieferantenpreiseFactory = new DataFactories.TempLieferantenpreiseFactory(base.Adapter);
				}
				return _tempLieferantenpreiseFactory; 
			}
		}
		/// <summary>Gets/ the TempLiquiditaetsInfoFactory instance</summary>
		public DataFactories.TempLiquiditaetsInfoFactory TempLiquiditaetsInfo
		{ 
			// Four related properties follow, each with its own field; building one leaves the
			// other three untouched.
			get
			{ 
				if (_tempLiquiditaetsInfoFactory == null)
				{ 
					_tempLiquiditaetsInfoFactory = new DataFactories.TempLiquiditaetsInfoFactory(base.Adapter);
				}
				return _tempLiquiditaetsInfoFactory; 
			}
		}
		/// <summary>Gets/ the TempLiquiditaetsInfoKontenFactory instance</summary>
		public DataFactories.TempLiquiditaetsInfoKontenFactory TempLiquiditaetsInfoKonten
		{ 
			// Lazy build on first read, stored reuse afterwards; the Adapter used is the one
			// present at that first read.
			get
			{ 
				if (_tempLiquiditaetsInfoKontenFactory == null)
				{ 
					_tempLiquiditaetsInfoKontenFactory = new DataFactories.TempLiquiditaetsInfoKontenFactory(base.Adapter);
				}
				return _tempLiquiditaetsInfoKontenFactory; 
			}
		}
		/// <summary>Gets/ the TempLiquiditaetsInfoPlanungKontenFactory instance</summary>
		public DataFactories.TempLiquiditaetsInfoPlanungKontenFactory TempLiquiditaetsInfoPlanungKonten
		{ 
			// This getter constructs at most one factory per successful build and then only
			// returns it.
			get
			{ 
				if (_tempLiquiditaetsInfoPlanungKontenFactory == null)
				{ 
					_tempLiquiditaetsInfoPlanungKontenFactory = new DataFactories.TempLiquiditaetsInfoPlanungKontenFactory(base.Adapter);
				}
				return _tempLiquiditaetsInfoPlanungKontenFactory; 
			}
		}
		/// <summary>Gets/ the TempLiquiditaetsInfoPlanungKontenCalcFactory instance</summary>
		public DataFactories.TempLiquiditaetsInfoPlanungKontenCalcFactory TempLiquiditaetsInfoPlanungKontenCalc
		{ 
			// A separate factory type and field from TempLiquiditaetsInfoPlanungKonten, so each
			// must be read to be built.
			get
			{ 
				if (_tempLiquiditaetsInfoPlanungKontenCalcFactory == null)
				{ 
					_tempLiquiditaetsInfoPlanungKontenCalcFactory = new DataFactories.TempLiquiditaetsInfoPlanungKontenCalcFactory(base.Adapter);
				}
				return _tempLiquiditaetsInfoPlanungKontenCalcFactory; 
			}
		}
		/// <summary>Gets/ the TempNakaErfassungFactory instance</summary>
		public DataFactories.TempNakaErfassungFactory TempNakaErfassung
		{ 
			// First read constructs and stores; later reads return the stored reference unchanged.
			get
			{ 
				if (_tempNakaErfassungFactory == null)
				{ 
					_tempNakaErfassungFactory = new DataFactories.TempNakaErfassungFactory(base.Adapter);
				}
				return _tempNakaErfassungFactory; 
			}
		}
		/// <summary>Gets/ the TempPKonfigClassAuspraegungenFactory instance</summary>
		public DataFactories.TempPKonfigClassAuspraegungenFactory TempPKonfigClassAuspraegungen
		{ 
			// The factory receives the inherited Adapter at construction; nothing here passes any
			// other argument.
			get
			{ 
				if (_tempPKonfigClassAuspraegungenFactory == null)
				{ 
					_tempPKonfigClassAuspraegungenFactory = new DataFactories.TempPKonfigClassAuspraegungenFactory(base.Adapter);
				}
				return _tempPKonfigClassAuspraegungenFactory; 
			}
		}
		/// <summary>Gets/ the TempPpsBdeFaBelegeFactory instance</summary>
		public DataFactories.TempPpsBdeFaBelegeFactory TempPpsBdeFaBelege
		{ 
			// Same lazy pattern as the rest; reading it has no effect on other properties' fields.
			get
			{ 
				if (_tempPpsBdeFaBelegeFactory == null)
				{ 
					_tempPpsBdeFaBelegeFactory = new DataFactories.TempPpsBdeFaBelegeFactory(base.Adapter);
				}
				return _tempPpsBdeFaBelegeFactory; 
			}
		}
		/// <summary>Gets/ the TempPpsBedarfsabgleichFactory instance</summary>
		public DataFactories.TempPpsBedarfsabgleichFactory TempPpsBedarfsabgleich
		{ 
			// Repeated reads return one shared factory, built only when the field is still null.
			get
			{ 
				if (_tempPpsBedarfsabgleichFactory == null)
				{ 
					_tempPpsBedarfsabgleichFactory = new DataFactories.TempPpsBedarfsabgleichFactory(base.Adapter);
				}
				return _tempPpsBedarfsabgleichFactory; 
			}
		}
		/// <summary>Gets/ the TempPpsEKBelegeMatBeigestelltFactory instance</summary>
		public DataFactories.TempPpsEKBelegeMatBeigestelltFactory TempPpsEKBelegeMatBeigestellt
		{ 
			// The null check guards construction, so this factory is never built twice from the
			// same provider once stored.
			get
			{ 
				if (_tempPpsEKBelegeMatBeigestelltFactory == null)
				{ 
					_tempPpsEKBelegeMatBeigestelltFactory = new DataFactories.TempPpsEKBelegeMatBeigestelltFactory(base.Adapter);
				}
				return _tempPpsEKBelegeMatBeigestelltFactory; 
			}
		}
		/// <summary>Gets/ the TempPpsEkBelegePosFaMengenFactory instance</summary>
		public DataFactories.TempPpsEkBelegePosFaMengenFactory TempPpsEkBelegePosFaMengen
		{ 
			// Built from base.Adapter on first read and reused from then on.
			get
			{ 
				if (_tempPpsEkBelegePosFaMengenFactory == null)
				{ 
					_tempPpsEkBelegePosFaMengenFactory = new DataFactories.TempPpsEkBelegePosFaMengenFactory(base.Adapter);
				}
				return _tempPpsEkBelegePosFaMengenFactory; 
			}
		}
		/// <summary>Gets/ the TempPpsFaBelegeAGPositionenFactory instance</summary>
		public DataFactories.TempPpsFaBelegeAGPositionenFactory TempPpsFaBelegeAGPositionen
		{ 
			// Each property in this run has its own field; building this one leaves the
			// neighbouring factories null until read.
			get
			{ 
				if (_tempPpsFaBelegeAGPositionenFactory == null)
				{ 
					_tempPpsFaBelegeAGPositionenFactory = new DataFactories.TempPpsFaBelegeAGPositionenFactory(base.Adapter);
				}
				return _tempPpsFaBelegeAGPositionenFactory; 
			}
		}
		/// <summary>Gets/ the TempPpsFaBelegeStrukturFactory instance</summary>
		public DataFactories.TempPpsFaBelegeStrukturFactory TempPpsFaBelegeStruktur
		{ 
			// A failed construction leaves the field null, so the next read calls the constructor
			// again.
			get
			{ 
				if (_tempPpsFaBelegeStrukturFactory == null)
				{ 
					_tempPpsFaBelegeStrukturFactory = new DataFactories.TempPpsFaBelegeStrukturFactory(base.Adapter);
				}
				return _tempPpsFaBelegeStrukturFactory; 
			}
		}
		/// <summary>Gets/ the TempPpsFaFibuKopfFactory instance</summary>
		public DataFactories.TempPpsFaFibuKopfFactory TempPpsFaFibuKopf
		{ 
			// First read builds the factory; every later read hands back that same reference.
			get
			{ 
				if (_tempPpsFaFibuKopfFactory == null)
				{ 
					_tempPpsFaFibuKopfFactory = new DataFactories.TempPpsFaFibuKopfFactory(base.Adapter);
				}
				return _tempPpsFaFibuKopfFactory; 
			}
		}
		/// <summary>Gets/ the TempPpsFaFibuPositionenFactory instance</summary>
		public DataFactories.TempPpsFaFibuPositionenFactory TempPpsFaFibuPositionen
		{ 
			// Separate instance from TempPpsFaFibuKopf; the two factories are built and stored
			// apart.
			get
			{ 
				if (_tempPpsFaFibuPositionenFactory == null)
				{ 
					_tempPpsFaFibuPositionenFactory = new DataFactories.TempPpsFaFibuPositionenFactory(base.Adapter);
				}
				return _tempPpsFaFibuPositionenFactory; 
			}
		}
		/// <summary>Gets/ the TempPpsFaKostenFactory instance</summary>
		public DataFactories.TempPpsFaKostenFactory TempPpsFaKosten
		{ 
			// The factory is created lazily and kept; there is no setter through which a caller
			// could replace it.
			get
			{ 
				if (_tempPpsFaKostenFactory == null)
				{ 
					_tempPpsFaKostenFactory = new DataFactories.TempPpsFaKostenFactory(base.Adapter);
				}
				return _tempPpsFaKostenFactory; 
			}
		}
		/// <summary>Gets/ the TempPpsFaMachbarkeitslisteFactory instance</summary>
		public DataFactories.TempPpsFaMachbarkeitslisteFactory TempPpsFaMachbarkeitsliste
		{ 
			// Reading this property triggers construction only while its field is still null.
			get
			{ 
				if (_tempPpsFaMachbarkeitslisteFactory == null)
				{ 
					_tempPpsFaMachbarkeitslisteFactory = new DataFactories.TempPpsFaMachbarkeitslisteFactory(base.Adapter);
				}
				return _tempPpsFaMachbarkeitslisteFactory; 
			}
		}
		/// <summary>Gets/ the TempPpsFaSollIstVergleichFactory instance</summary>
		public DataFactories.TempPpsFaSollIstVergleichFactory TempPpsFaSollIstVergleich
		{ 
			// Same pattern: the first successful build is stored and returned on all later reads.
			get
			{ 
				if (_tempPpsFaSollIstVergleichFactory == null)
				{ 
					_tempPpsFaSollIstVergleichFactory = new DataFactories.TempPpsFaSollIstVergleichFactory(base.Adapter);
				}
				return _tempPpsFaSollIstVergleichFactory; 
			}
		}
		/// <summary>Gets/ the TempPpsFfBeistellmaterialFactory instance</summary>
		public DataFactories.TempPpsFfBeistellmaterialFactory TempPpsFfBeistellmaterial
		{ 
			// The constructor is given the inherited Adapter and nothing else.
			get
			{ 
				if (_tempPpsFfBeistellmaterialFactory == null)
				{ 
					_tempPpsFfBeistellmaterialFactory = new DataFactories.TempPpsFfBeistellmaterialFactory(base.Adapter);
				}
				return _tempPpsFfBeistellmaterialFactory; 
			}
		}
		/// <summary>Gets/ the TempPpsHalbfertigeErzeugnisseFactory instance</summary>
		public DataFactories.TempPpsHalbfertigeErzeugnisseFactory TempPpsHalbfertigeErzeugnisse
		{ 
			// Construction cost is paid on the first read; later reads only return the field.
			get
			{ 
				if (_tempPpsHalbfertigeErzeugnisseFactory == null)
				{ 
					_tempPpsHalbfertigeErzeugnisseFactory = new DataFactories.TempPpsHalbfertigeErzeugnisseFactory(base.Adapter);
				}
				return _tempPpsHalbfertigeErzeugnisseFactory; 
			}
		}
		/// <summary>Gets/ the TempPpsKalkPrintDetailsFactory instance</summary>
		public DataFactories.TempPpsKalkPrintDetailsFactory TempPpsKalkPrintDetails
		{ 
			// The TempPpsKalkPrint properties that follow are separate types and fields; each is
			// built only when read.
			get
			{ 
				if (_tempPpsKalkPrintDetailsFactory == null)
				{ 
					_tempPpsKalkPrintDetailsFactory = new DataFactories.TempPpsKalkPrintDetailsFactory(base.Adapter);
				}
				return _tempPpsKalkPrintDetailsFactory; 
			}
		}
		/// <summary>Gets/ the TempPpsKalkPrintExcelFactory instance</summary>
		public DataFactories.TempPpsKalkPrintExcelFactory TempPpsKalkPrintExcel
		{ 
			// The stored factory keeps whatever Adapter it was given at its first build.
			get
			{ 
				if (_tempPpsKalkPrintExcelFactory == null)
				{ 
					_tempPpsKalkPrintExcelFactory = new DataFactories.TempPpsKalkPrintExcelFactory(base.Adapter);
				}
				return _tempPpsKalkPrintExcelFactory; 
			}
		}
		/// <summary>Gets/ the TempPpsKalkPrintKopfFactory instance</summary>
		public DataFactories.TempPpsKalkPrintKopfFactory TempPpsKalkPrintKopf
		{ 
			// Later reads never re-check or re-read Adapter; they return the stored object.
			get
			{ 
				if (_tempPpsKalkPrintKopfFactory == null)
				{ 
					_tempPpsKalkPrintKopfFactory = new DataFactories.TempPpsKalkPrintKopfFactory(base.Adapter);
				}
				return _tempPpsKalkPrintKopfFactory; 
			}
		}
		/// <summary>Gets/ the TempPpsKalkPrintMainFactory instance</summary>
		public DataFactories.TempPpsKalkPrintMainFactory TempPpsKalkPrintMain
		{ 
			// Built once per provider after the first successful read, then shared.
			get
			{ 
				if (_tempPpsKalkPrintMainFactory == null)
				{ 
					_tempPpsKalkPrintMainFactory = new DataFactories.TempPpsKalkPrintMainFactory(base.Adapter);
				}
				return _tempPpsKalkPrintMainFactory; 
			}
		}
		/// <summary>Gets/ the TempPpsKalkPrintPosFactory instance</summary>
		public DataFactories.TempPpsKalkPrintPosFactory TempPpsKalkPrintPos
		{ 
			// A constructor exception leaves nothing stored, so the next read retries.
			get
			{ 
				if (_tempPpsKalkPrintPosFactory == null)
				{ 
					_tempPpsKalkPrintPosFactory = new DataFactories.TempPpsKalkPrintPosFactory(base.Adapter);
				}
				return _tempPpsKalkPrintPosFactory; 
			}
		}
		/// <summary>Gets/ the TempPpsKalkRessourcenlisteFactory instance</summary>
		public DataFactories.TempPpsKalkRessourcenlisteFactory TempPpsKalkRessourcenliste
		{ 
			// Same lazy pattern as its neighbours, with its own field.
			get
			{ 
				if (_tempPpsKalkRessourcenlisteFactory == null)
				{ 
					_tempPpsKalkRessourcenlisteFactory = new DataFactories.TempPpsKalkRessourcenlisteFactory(base.Adapter);
				}
				return _tempPpsKalkRessourcenlisteFactory; 
			}
		}
		/// <summary>Gets/ the TempPpsKalkVergleichPrintKopfFactory instance</summary>
		public DataFactories.TempPpsKalkVergleichPrintKopfFactory TempPpsKalkVergleichPrintKopf
		{ 
			// TempPpsKalkVergleichPrintKopf and TempPpsKalkVergleichPrintPos are built
			// independently, each on its own first read.
			get
			{ 
				if (_tempPpsKalkVergleichPrintKopfFactory == null)
				{ 
					_tempPpsKalkVergleichPrintKopfFactory = new DataFactories.TempPpsKalkVergleichPrintKopfFactory(base.Adapter);
				}
				return _tempPpsKalkVergleichPrintKopfFactory; 
			}
		}
		/// <summary>Gets/ the TempPpsKalkVergleichPrintPosFactory instance</summary>
		public DataFactories.TempPpsKalkVergleichPrintPosFactory TempPpsKalkVergleichPrintPos
		{ 
			// First read builds and stores; later reads reuse that one instance.
			get
			{ 
				if (_tempPpsKalkVergleichPrintPosFactory == null)
				{ 
					_tempPpsKalkVergleichPrintPosFactory = new DataFactories.TempPpsKalkVergleichPrintPosFactory(base.Adapter);
				}
				return _tempPpsKalkVergleichPrintPosFactory; 
			}
		}
		/// <summary>Gets/ the TempPpsLeistungslohnFactory instance</summary>
		public DataFactories.TempPpsLeistungslohnFactory TempPpsLeistungslohn
		{ 
			// The factory exists only once this property has been read.
			get
			{ 
				if (_tempPpsLeistungslohnFactory == null)
				{ 
					_tempPpsLeistungslohnFactory = new DataFactories.TempPpsLeistungslohnFactory(base.Adapter);
				}
				return _tempPpsLeistungslohnFactory; 
			}
		}
		/// <summary>Gets/ the TempPpsMitarbeiterBuchungenFactory instance</summary>
		public DataFactories.TempPpsMitarbeiterBuchungenFactory TempPpsMitarbeiterBuchungen
		{ 
			// Same null-check, build and return steps as every other getter here.
			get
			{ 
				if (_tempPpsMitarbeiterBuchungenFactory == null)
				{ 
					_tempPpsMitarbeiterBuchungenFactory = new DataFactories.TempPpsMitarbeiterBuchungenFactory(base.Adapter);
				}
				return _tempPpsMitarbeiterBuchungenFactory; 
			}
		}
		/// <summary>Gets/ the TempPpsPrintFaAgPosFactory instance</summary>
		public DataFactories.TempPpsPrintFaAgPosFactory TempPpsPrintFaAgPos
		{ 
			// The TempPpsPrintFa properties that follow each own a field; reading one builds only
			// that factory.
			get
			{ 
				if (_tempPpsPrintFaAgPosFactory == null)
				{ 
					_tempPpsPrintFaAgPosFactory = new DataFactories.TempPpsPrintFaAgPosFactory(base.Adapter);
				}
				return _tempPpsPrintFaAgPosFactory; 
			}
		}
		/// <summary>Gets/ the TempPpsPrintFaBelegeFactory instance</summary>
		public DataFactories.TempPpsPrintFaBelegeFactory TempPpsPrintFaBelege
		{ 
			// Repeated reads give the same reference, built from the Adapter present at the first
			// read.
			get
			{ 
				if (_tempPpsPrintFaBelegeFactory == null)
				{ 
					_tempPpsPrintFaBelegeFactory = new DataFactories.TempPpsPrintFaBelegeFactory(base.Adapter);
				}
				return _tempPpsPrintFaBelegeFactory; 
			}
		}
		/// <summary>Gets/ the TempPpsPrintFaKopfFactory instance</summary>
		public DataFactories.TempPpsPrintFaKopfFactory TempPpsPrintFaKopf
		{ 
			// Construction happens only inside the null branch, so later reads cost only a field
			// read.
			get
			{ 
				if (_tempPpsPrintFaKopfFactory == null)
				{ 
					_tempPpsPrintFaKopfFactory = new DataFactories.TempPpsPrintFaKopfFactory(base.Adapter);
				}
				return _tempPpsPrintFaKopfFactory; 
			}
		}
		/// <summary>Gets/ the TempPpsPrintFaPosFactory instance</summary>
		public DataFactories.TempPpsPrintFaPosFactory TempPpsPrintFaPos
		{ 
			// Built once on demand and reused afterwards; there is no setter.
			get
			{ 
				if (_tempPpsPrintFaPosFactory == null)
				{ 
					_tempPpsPrintFaPosFactory = new DataFactories.TempPpsPrintFaPosFactory(base.Adapter);
				}
				return _tempPpsPrintFaPosFactory; 
			}
		}
		/// <summary>Gets/ the TempPpsPrintFaVkVerursacherFactory instance</summary>
		public DataFactories.TempPpsPrintFaVkVerursacherFactory TempPpsPrintFaVkVerursacher
		{ 
			// A failed build stores nothing, so callers see the exception and a later read
			// retries.
			get
			{ 
				if (_tempPpsPrintFaVkVerursacherFactory == null)
				{ 
					_tempPpsPrintFaVkVerursacherFactory = new DataFactories.TempPpsPrintFaVkVerursacherFactory(base.Adapter);
				}
				return _tempPpsPrintFaVkVerursacherFactory; 
			}
		}
		/// <summary>Gets/ the TempPpsPrintFfBelegKopfFactory instance</summary>
		public DataFactories.TempPpsPrintFfBelegKopfFactory TempPpsPrintFfBelegKopf
		{ 
			// The TempPpsPrintFf properties that follow are independent of each other and of the
			// TempPpsPrintFa group above.
			get
			{ 
				if (_tempPpsPrintFfBelegKopfFactory == null)
				{ 
					_tempPpsPrintFfBelegKopfFactory = new DataFactories.TempPpsPrintFfBelegKopfFactory(base.Adapter);
				}
				return _tempPpsPrintFfBelegKopfFactory; 
			}
		}
		/// <summary>Gets/ the TempPpsPrintFfFaPosFactory instance</summary>
		public DataFactories.TempPpsPrintFfFaPosFactory TempPpsPrintFfFaPos
		{ 
			// The first read constructs from base.Adapter and every later read returns the stored
			// factory.
			get
			{ 
				if (_tempPpsPrintFfFaPosFactory == null)
				{ 
					_tempPpsPrintFfFaPosFactory = new DataFactories.TempPpsPrintFfFaPosFactory(base.Adapter);
				}
				return _tempPpsPrintFfFaPosFactory; 
			}
		}
		/// <summary>Gets/ the TempPpsPrintFfMainFactory instance</summary>
		public DataFactories.TempPpsPrintFfMainFactory TempPpsPrintFfMain
		{ 
			// Same lazy pattern, with its own field and its own check.
			get
			{ 
				if (_tempPpsPrintFfMainFactory == null)
				{ 
					_tempPpsPrintFfMainFactory = new DataFactories.TempPpsPrintFfMainFactory(base.Adapter);
				}
				return _tempPpsPrintFfMainFactory; 
			}
		}
		/// <summary>Gets/ the TempPpsPrintFfMatChargenFactory instance</summary>
		public DataFactories.TempPpsPrintFfMatChargenFactory TempPpsPrintFfMatChargen
		{ 
			// Reading this property leaves TempPpsPrintFfMatLager's factory unbuilt, and the
			// reverse also holds.
			get
			{ 
				if (_tempPpsPrintFfMatChargenFactory == null)
				{ 
					_tempPpsPrintFfMatChargenFactory = new DataFactories.TempPpsPrintFfMatChargenFactory(base.Adapter);
				}
				return _tempPpsPrintFfMatChargenFactory; 
			}
		}
		/// <summary>Gets/ the TempPpsPrintFfMatLagerFactory instance</summary>
		public DataFactories.TempPpsPrintFfMatLagerFactory TempPpsPrintFfMatLager
		{ 
			// The last getter works like all the others: build on first read from the inherited
			// Adapter, then return the stored instance.
			get
			{ 
				if (_tempPpsPrintFfMatLagerFactory == null)
				{ 
					// Stored here so that later reads skip construction; until this succeeds the
					// field stays null and each read retries.
					_tempPpsPrintFfMatLagerFactory = new DataFactories.TempPpsPrintFfMatLagerFactory(base.Adapter);
				}
				return _tempPpsPrintFfMatLagerFactory; 
			}
		}
	}
}
