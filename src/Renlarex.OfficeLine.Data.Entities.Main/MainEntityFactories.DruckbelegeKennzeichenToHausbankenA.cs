using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main.DataFactories;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	public partial class MainEntityFactories : EntityAdapterProvider
	{
		/// <summary>Returns the instance of the DruckbelegeKennzeichenFactory, created on first use</summary>
		public DruckbelegeKennzeichenFactory DruckbelegeKennzeichen
		{
			// Every property in this class follows the same pattern: the factory is built on the
			// first read and the same instance is returned on every later read for the life of
			// this provider.
			get
			{
				// The backing field is the only record of whether the factory exists yet. A null
				// field always leads to a new factory, so clearing it makes the next read build a
				// fresh one.
				if (_druckbelegeKennzeichenFactory == null)
				{
					// The factory gets the Adapter value current at this moment. If Adapter is
					// replaced later, this cached factory still keeps the adapter it was built
					// with.
					_druckbelegeKennzeichenFactory = new DruckbelegeKennzeichenFactory(Adapter);
				}
				// This returns the cached instance, so callers that hold onto the factory and
				// callers that read the property again share the same object.
				return _druckbelegeKennzeichenFactory;
			}
		}
		
		/// <summary>Returns the instance of the DruckbelegeKorrespondenzFactory, created on first use</summary>
		public DruckbelegeKorrespondenzFactory DruckbelegeKorrespondenz
		{
			get
			{
				if (_druckbelegeKorrespondenzFactory == null)
				{
					// The factory is built from the shared Adapter, so it works through the same
					// adapter as every other factory this provider hands out.
					_druckbelegeKorrespondenzFactory = new DruckbelegeKorrespondenzFactory(Adapter);
				}
				return _druckbelegeKorrespondenzFactory;
			}
		}
		
		/// <summary>Returns the instance of the DruckprozesseFactory, created on first use</summary>
		public DruckprozesseFactory Druckprozesse
		{
			get
			{
				if (_druckprozesseFactory == null)
				{
					// Druckprozesse and Druckprozesse2 have separate fields and separate factory
					// types. Creating one never creates or reuses the other.
					_druckprozesseFactory = new DruckprozesseFactory(Adapter);
				}
				return _druckprozesseFactory;
			}
		}
		
		/// <summary>Returns the instance of the Druckprozesse2Factory, created on first use</summary>
		public Druckprozesse2Factory Druckprozesse2
		{
			get
			{
				if (_druckprozesse2Factory == null)
				{
					// This instance is independent of the one behind Druckprozesse, even though
					// the names are alike.
					_druckprozesse2Factory = new Druckprozesse2Factory(Adapter);
				}
				return _druckprozesse2Factory;
			}
		}
		
		/// <summary>Returns the instance of the DruckprozesseBelegartenFactory, created on first use</summary>
		public DruckprozesseBelegartenFactory DruckprozesseBelegarten
		{
			get
			{
				if (_druckprozesseBelegartenFactory == null)
				{
					_druckprozesseBelegartenFactory = new DruckprozesseBelegartenFactory(Adapter);
				}
				return _druckprozesseBelegartenFactory;
			}
		}
		
		/// <summary>Returns the instance of the DruckprozesseBelegarten2Factory, created on first use</summary>
		public DruckprozesseBelegarten2Factory DruckprozesseBelegarten2
		{
			get
			{
				if (_druckprozesseBelegarten2Factory == null)
				{
					// Like the other numbered variants, this factory is cached in its own field,
					// apart from DruckprozesseBelegarten.
					_druckprozesseBelegarten2Factory = new DruckprozesseBelegarten2Factory(Adapter);
				}
				return _druckprozesseBelegarten2Factory;
			}
		}
		
		/// <summary>Returns the instance of the DruckprozesseDruckbelegeFactory, created on first use</summary>
		public DruckprozesseDruckbelegeFactory DruckprozesseDruckbelege
		{
			get
			{
				if (_druckprozesseDruckbelegeFactory == null)
				{
					_druckprozesseDruckbelegeFactory = new DruckprozesseDruckbelegeFactory(Adapter);
				}
				return _druckprozesseDruckbelegeFactory;
			}
		}
		
		/// <summary>Returns the instance of the DruckprozesseDruckbelege2Factory, created on first use</summary>
		public DruckprozesseDruckbelege2Factory DruckprozesseDruckbelege2
		{
			get
			{
				if (_druckprozesseDruckbelege2Factory == null)
				{
					// This factory is separate from the one behind DruckprozesseDruckbelege and is
					// built only when this property is read.
					_druckprozesseDruckbelege2Factory = new DruckprozesseDruckbelege2Factory(Adapter);
				}
				return _druckprozesseDruckbelege2Factory;
			}
		}
		
		/// <summary>Returns the instance of the DruckprozesseDruckbelegeBenutzer2Factory, created on first use</summary>
		public DruckprozesseDruckbelegeBenutzer2Factory DruckprozesseDruckbelegeBenutzer2
		{
			get
			{
				if (_druckprozesseDruckbelegeBenutzer2Factory == null)
				{
					_druckprozesseDruckbelegeBenutzer2Factory = new DruckprozesseDruckbelegeBenutzer2Factory(Adapter);
				}
				return _druckprozesseDruckbelegeBenutzer2Factory;
			}
		}
		
		/// <summary>Returns the instance of the DublettenAdressenFactory, created on first use</summary>
		public DublettenAdressenFactory DublettenAdressen
		{
			get
			{
				if (_dublettenAdressenFactory == null)
				{
					// Reading this property never touches the DublettenPaare or
					// DublettenNichtPaare factories. Each of the three is created on its own first
					// read.
					_dublettenAdressenFactory = new DublettenAdressenFactory(Adapter);
				}
				return _dublettenAdressenFactory;
			}
		}
		
		/// <summary>Returns the instance of the DublettenNichtPaareFactory, created on first use</summary>
		public DublettenNichtPaareFactory DublettenNichtPaare
		{
			get
			{
				if (_dublettenNichtPaareFactory == null)
				{
					_dublettenNichtPaareFactory = new DublettenNichtPaareFactory(Adapter);
				}
				return _dublettenNichtPaareFactory;
			}
		}
		
		/// <summary>Returns the instance of the DublettenPaareFactory, created on first use</summary>
		public DublettenPaareFactory DublettenPaare
		{
			get
			{
				if (_dublettenPaareFactory == null)
				{
					_dublettenPaareFactory = new DublettenPaareFactory(Adapter);
				}
				return _dublettenPaareFactory;
			}
		}
		
		/// <summary>Returns the instance of the EdiExportStapelFactory, created on first use</summary>
		public EdiExportStapelFactory EdiExportStapel
		{
			get
			{
				if (_ediExportStapelFactory == null)
				{
					// The export batch factories for batches, documents and positions are
					// independent. Reading one never forces the others to be built.
					_ediExportStapelFactory = new EdiExportStapelFactory(Adapter);
				}
				return _ediExportStapelFactory;
			}
		}
		
		/// <summary>Returns the instance of the EdiExportStapelbelegeFactory, created on first use</summary>
		public EdiExportStapelbelegeFactory EdiExportStapelbelege
		{
			get
			{
				if (_ediExportStapelbelegeFactory == null)
				{
					_ediExportStapelbelegeFactory = new EdiExportStapelbelegeFactory(Adapter);
				}
				return _ediExportStapelbelegeFactory;
			}
		}
		
		/// <summary>Returns the instance of the EdiExportStapelpositionenFactory, created on first use</summary>
		public EdiExportStapelpositionenFactory EdiExportStapelpositionen
		{
			get
			{
				if (_ediExportStapelpositionenFactory == null)
				{
					_ediExportStapelpositionenFactory = new EdiExportStapelpositionenFactory(Adapter);
				}
				return _ediExportStapelpositionenFactory;
			}
		}

		/// <summary>Returns the instance of the EdiImportStapelFactory, created on first use</summary>
		public EdiImportStapelFactory EdiImportStapel
		{
			get
			{
				if (_ediImportStapelFactory == null)
				{
					// Creating the import batch factory does not build the import position factory
					// or any per-record factory.
					_ediImportStapelFactory = new EdiImportStapelFactory(Adapter);
				}
				return _ediImportStapelFactory;
			}
		}
		
		/// <summary>Returns the instance of the EdiImportStapelPositionenFactory, created on first use</summary>
		public EdiImportStapelPositionenFactory EdiImportStapelPositionen
		{
			get
			{
				if (_ediImportStapelPositionenFactory == null)
				{
					_ediImportStapelPositionenFactory = new EdiImportStapelPositionenFactory(Adapter);
				}
				return _ediImportStapelPositionenFactory;
			}
		}
		
		/// <summary>Returns the instance of the EdiImportVDASatz511Factory, created on first use</summary>
		public EdiImportVDASatz511Factory EdiImportVDASatz511
		{
			get
			{
				if (_ediImportVDASatz511Factory == null)
				{
					// Each VDA record number has its own factory type and field. The numbers are
					// used only as names here, so adding a record type means adding a field and a
					// matching property like this one.
					_ediImportVDASatz511Factory = new EdiImportVDASatz511Factory(Adapter);
				}
				return _ediImportVDASatz511Factory;
			}
		}
		
		/// <summary>Returns the instance of the EdiImportVDASatz512Factory, created on first use</summary>
		public EdiImportVDASatz512Factory EdiImportVDASatz512
		{
			get
			{
				if (_ediImportVDASatz512Factory == null)
				{
					_ediImportVDASatz512Factory = new EdiImportVDASatz512Factory(Adapter);
				}
				return _ediImportVDASatz512Factory;
			}
		}
		
		/// <summary>Returns the instance of the EdiImportVDASatz513Factory, created on first use</summary>
		public EdiImportVDASatz513Factory EdiImportVDASatz513
		{
			get
			{
				if (_ediImportVDASatz513Factory == null)
				{
					_ediImportVDASatz513Factory = new EdiImportVDASatz513Factory(Adapter);
				}
				return _ediImportVDASatz513Factory;
			}
		}
		
		/// <summary>Returns the instance of the EdiImportVDASatz514Factory, created on first use</summary>
		public EdiImportVDASatz514Factory EdiImportVDASatz514
		{
			get
			{
				if (_ediImportVDASatz514Factory == null)
				{
					_ediImportVDASatz514Factory = new EdiImportVDASatz514Factory(Adapter);
				}
				return _ediImportVDASatz514Factory;
			}
		}
		
		/// <summary>Returns the instance of the EdiImportVDASatz515Factory, created on first use</summary>
		public EdiImportVDASatz515Factory EdiImportVDASatz515
		{
			get
			{
				if (_ediImportVDASatz515Factory == null)
				{
					// This factory is separate from EdiRahmenvertragVDASatz515, even though the
					// record number matches. Each is cached in its own field.
					_ediImportVDASatz515Factory = new EdiImportVDASatz515Factory(Adapter);
				}
				return _ediImportVDASatz515Factory;
			}
		}
		
		/// <summary>Returns the instance of the EdiImportVDASatz517Factory, created on first use</summary>
		public EdiImportVDASatz517Factory EdiImportVDASatz517
		{
			get
			{
				if (_ediImportVDASatz517Factory == null)
				{
					_ediImportVDASatz517Factory = new EdiImportVDASatz517Factory(Adapter);
				}
				return _ediImportVDASatz517Factory;
			}
		}
		
		/// <summary>Returns the instance of the EdiImportVDASatz518Factory, created on first use</summary>
		public EdiImportVDASatz518Factory EdiImportVDASatz518
		{
			get
			{
				if (_ediImportVDASatz518Factory == null)
				{
					_ediImportVDASatz518Factory = new EdiImportVDASatz518Factory(Adapter);
				}
				return _ediImportVDASatz518Factory;
			}
		}
		
		/// <summary>Returns the instance of the EdiImportVDASatz519Factory, created on first use</summary>
		public EdiImportVDASatz519Factory EdiImportVDASatz519
		{
			get
			{
				if (_ediImportVDASatz519Factory == null)
				{
					_ediImportVDASatz519Factory = new EdiImportVDASatz519Factory(Adapter);
				}
				return _ediImportVDASatz519Factory;
			}
		}
		
		/// <summary>Returns the instance of the EdiImportVDASatz551Factory, created on first use</summary>
		public EdiImportVDASatz551Factory EdiImportVDASatz551
		{
			get
			{
				if (_ediImportVDASatz551Factory == null)
				{
					_ediImportVDASatz551Factory = new EdiImportVDASatz551Factory(Adapter);
				}
				return _ediImportVDASatz551Factory;
			}
		}
		
		/// <summary>Returns the instance of the EdiImportVDASatz552Factory, created on first use</summary>
		public EdiImportVDASatz552Factory EdiImportVDASatz552
		{
			get
			{
				if (_ediImportVDASatz552Factory == null)
				{
					_ediImportVDASatz552Factory = new EdiImportVDASatz552Factory(Adapter);
				}
				return _ediImportVDASatz552Factory;
			}
		}
		
		/// <summary>Returns the instance of the EdiImportVDASatz553Factory, created on first use</summary>
		public EdiImportVDASatz553Factory EdiImportVDASatz553
		{
			get
			{
				if (_ediImportVDASatz553Factory == null)
				{
					_ediImportVDASatz553Factory = new EdiImportVDASatz553Factory(Adapter);
				}
				return _ediImportVDASatz553Factory;
			}
		}
		
		/// <summary>Returns the instance of the EdiImportVDASatz554Factory, created on first use</summary>
		public EdiImportVDASatz554Factory EdiImportVDASatz554
		{
			get
			{
				if (_ediImportVDASatz554Factory == null)
				{
					_ediImportVDASatz554Factory = new EdiImportVDASatz554Factory(Adapter);
				}
				return _ediImportVDASatz554Factory;
			}
		}
		
		/// <summary>Returns the instance of the EdiImportVDASatz555Factory, created on first use</summary>
		public EdiImportVDASatz555Factory EdiImportVDASatz555
		{
			get
			{
				if (_ediImportVDASatz555Factory == null)
				{
					_ediImportVDASatz555Factory = new EdiImportVDASatz555Factory(Adapter);
				}
				return _ediImportVDASatz555Factory;
			}
		}
		
		/// <summary>Returns the instance of the EdiImportVDASatz556Factory, created on first use</summary>
		public EdiImportVDASatz556Factory EdiImportVDASatz556
		{
			get
			{
				if (_ediImportVDASatz556Factory == null)
				{
					_ediImportVDASatz556Factory = new EdiImportVDASatz556Factory(Adapter);
				}
				return _ediImportVDASatz556Factory;
			}
		}
		
		/// <summary>Returns the instance of the EdiImportVDASatz557Factory, created on first use</summary>
		public EdiImportVDASatz557Factory EdiImportVDASatz557
		{
			get
			{
				if (_ediImportVDASatz557Factory == null)
				{
					_ediImportVDASatz557Factory = new EdiImportVDASatz557Factory(Adapter);
				}
				return _ediImportVDASatz557Factory;
			}
		}

		/// <summary>Returns the instance of the EdiImportVDASatz559Factory, created on first use</summary>
		public EdiImportVDASatz559Factory EdiImportVDASatz559
		{
			get
			{
				if (_ediImportVDASatz559Factory == null)
				{
					_ediImportVDASatz559Factory = new EdiImportVDASatz559Factory(Adapter);
				}
				return _ediImportVDASatz559Factory;
			}
		}

		/// <summary>Returns the instance of the EdiNormenFactory, created on first use</summary>
		public EdiNormenFactory EdiNormen
		{
			get
			{
				if (_ediNormenFactory == null)
				{
					_ediNormenFactory = new EdiNormenFactory(Adapter);
				}
				return _ediNormenFactory;
			}
		}
		
		/// <summary>Returns the instance of the EdiNormSatzartenFactory, created on first use</summary>
		public EdiNormSatzartenFactory EdiNormSatzarten
		{
			get
			{
				if (_ediNormSatzartenFactory == null)
				{
					_ediNormSatzartenFactory = new EdiNormSatzartenFactory(Adapter);
				}
				return _ediNormSatzartenFactory;
			}
		}
		
		/// <summary>Returns the instance of the EdiNormSatzaufbauFactory, created on first use</summary>
		public EdiNormSatzaufbauFactory EdiNormSatzaufbau
		{
			get
			{
				if (_ediNormSatzaufbauFactory == null)
				{
					_ediNormSatzaufbauFactory = new EdiNormSatzaufbauFactory(Adapter);
				}
				return _ediNormSatzaufbauFactory;
			}
		}
		
		/// <summary>Returns the instance of the EdiNormSatzauswahlFactory, created on first use</summary>
		public EdiNormSatzauswahlFactory EdiNormSatzauswahl
		{
			get
			{
				if (_ediNormSatzauswahlFactory == null)
				{
					_ediNormSatzauswahlFactory = new EdiNormSatzauswahlFactory(Adapter);
				}
				return _ediNormSatzauswahlFactory;
			}
		}
		
		/// <summary>Returns the instance of the EdiNormTansFactory, created on first use</summary>
		public EdiNormTansFactory EdiNormTans
		{
			get
			{
				if (_ediNormTansFactory == null)
				{
					_ediNormTansFactory = new EdiNormTansFactory(Adapter);
				}
				return _ediNormTansFactory;
			}
		}
		
		/// <summary>Returns the instance of the EdiRahmenvertragVDASatz515Factory, created on first use</summary>
		public EdiRahmenvertragVDASatz515Factory EdiRahmenvertragVDASatz515
		{
			get
			{
				if (_ediRahmenvertragVDASatz515Factory == null)
				{
					// The framework contract record factories are separate from the import record
					// factories with the same numbers. Neither one creates the other.
					_ediRahmenvertragVDASatz515Factory = new EdiRahmenvertragVDASatz515Factory(Adapter);
				}
				return _ediRahmenvertragVDASatz515Factory;
			}
		}
		
		/// <summary>Returns the instance of the EdiRahmenvertragVDASatz517Factory, created on first use</summary>
		public EdiRahmenvertragVDASatz517Factory EdiRahmenvertragVDASatz517
		{
			get
			{
				if (_ediRahmenvertragVDASatz517Factory == null)
				{
					_ediRahmenvertragVDASatz517Factory = new EdiRahmenvertragVDASatz517Factory(Adapter);
				}
				return _ediRahmenvertragVDASatz517Factory;
			}
		}
		
		/// <summary>Returns the instance of the EdiRahmenvertragVDASatz518Factory, created on first use</summary>
		public EdiRahmenvertragVDASatz518Factory EdiRahmenvertragVDASatz518
		{
			get
			{
				if (_ediRahmenvertragVDASatz518Factory == null)
				{
					_ediRahmenvertragVDASatz518Factory = new EdiRahmenvertragVDASatz518Factory(Adapter);
				}
				return _ediRahmenvertragVDASatz518Factory;
			}
		}
		
		/// <summary>Returns the instance of the EdiVDAOLConvertFactory, created on first use</summary>
		public EdiVDAOLConvertFactory EdiVDAOLConvert
		{
			get
			{
				if (_ediVDAOLConvertFactory == null)
				{
					_ediVDAOLConvertFactory = new EdiVDAOLConvertFactory(Adapter);
				}
				return _ediVDAOLConvertFactory;
			}
		}
		
		/// <summary>Returns the instance of the EdiVDASchluesselFactory, created on first use</summary>
		public EdiVDASchluesselFactory EdiVDASchluessel
		{
			get
			{
				if (_ediVDASchluesselFactory == null)
				{
					_ediVDASchluesselFactory = new EdiVDASchluesselFactory(Adapter);
				}
				return _ediVDASchluesselFactory;
			}
		}
		
		/// <summary>Returns the instance of the EdiVDASchluesselGueltigkeitFactory, created on first use</summary>
		public EdiVDASchluesselGueltigkeitFactory EdiVDASchluesselGueltigkeit
		{
			get
			{
				if (_ediVDASchluesselGueltigkeitFactory == null)
				{
					_ediVDASchluesselGueltigkeitFactory = new EdiVDASchluesselGueltigkeitFactory(Adapter);
				}
				return _ediVDASchluesselGueltigkeitFactory;
			}
		}
		
		/// <summary>Returns the instance of the EKBelegartenFactory, created on first use</summary>
		public EKBelegartenFactory EKBelegarten
		{
			get
			{
				if (_eKBelegartenFactory == null)
				{
					// Because of the field naming used here, the field carries a lowercase "e"
					// followed by the rest of the property name.
					_eKBelegartenFactory = new EKBelegartenFactory(Adapter);
				}
				return _eKBelegartenFactory;
			}
		}
		
		/// <summary>Returns the instance of the EKBelegeFactory, created on first use</summary>
		public EKBelegeFactory EKBelege
		{
			get
			{
				if (_eKBelegeFactory == null)
				{
					// The purchase document factory and its many child table factories are all
					// lazy and independent. Reading EKBelege builds none of the position, tax or
					// surcharge factories.
					_eKBelegeFactory = new EKBelegeFactory(Adapter);
				}
				return _eKBelegeFactory;
			}
		}
		
		/// <summary>Returns the instance of the EKBelegePositionenFactory, created on first use</summary>
		public EKBelegePositionenFactory EKBelegePositionen
		{
			get
			{
				if (_eKBelegePositionenFactory == null)
				{
					_eKBelegePositionenFactory = new EKBelegePositionenFactory(Adapter);
				}
				return _eKBelegePositionenFactory;
			}
		}
		
		/// <summary>Returns the instance of the EKBelegePositionenBedarfVerursacherFactory, created on first use</summary>
		public EKBelegePositionenBedarfVerursacherFactory EKBelegePositionenBedarfVerursacher
		{
			get
			{
				if (_eKBelegePositionenBedarfVerursacherFactory == null)
				{
					_eKBelegePositionenBedarfVerursacherFactory = new EKBelegePositionenBedarfVerursacherFactory(Adapter);
				}
				return _eKBelegePositionenBedarfVerursacherFactory;
			}
		}
		
		/// <summary>Returns the instance of the EKBelegePositionenChargenFactory, created on first use</summary>
		public EKBelegePositionenChargenFactory EKBelegePositionenChargen
		{
			get
			{
				if (_eKBelegePositionenChargenFactory == null)
				{
					_eKBelegePositionenChargenFactory = new EKBelegePositionenChargenFactory(Adapter);
				}
				return _eKBelegePositionenChargenFactory;
			}
		}

		/// <summary>Returns the instance of the EKBelegePositionenLagerFactory, created on first use</summary>
		public EKBelegePositionenLagerFactory EKBelegePositionenLager
		{
			get
			{
				if (_eKBelegePositionenLagerFactory == null)
				{
					_eKBelegePositionenLagerFactory = new EKBelegePositionenLagerFactory(Adapter);
				}
				return _eKBelegePositionenLagerFactory;
			}
		}

		/// <summary>Returns the instance of the EKBelegePositionenReferenzFactory, created on first use</summary>
		public EKBelegePositionenReferenzFactory EKBelegePositionenReferenz
		{
			get
			{
				if (_eKBelegePositionenReferenzFactory == null)
				{
					_eKBelegePositionenReferenzFactory = new EKBelegePositionenReferenzFactory(Adapter);
				}
				return _eKBelegePositionenReferenzFactory;
			}
		}

		/// <summary>Returns the instance of the EKBelegePositionenSerienNrFactory, created on first use</summary>
		public EKBelegePositionenSerienNrFactory EKBelegePositionenSerienNr
		{
			get
			{
				if (_eKBelegePositionenSerienNrFactory == null)
				{
					_eKBelegePositionenSerienNrFactory = new EKBelegePositionenSerienNrFactory(Adapter);
				}
				return _eKBelegePositionenSerienNrFactory;
			}
		}

		/// <summary>Returns the instance of the EKBelegeStaffelrabatteFactory, created on first use</summary>
		public EKBelegeStaffelrabatteFactory EKBelegeStaffelrabatte
		{
			get
			{
				if (_eKBelegeStaffelrabatteFactory == null)
				{
					_eKBelegeStaffelrabatteFactory = new EKBelegeStaffelrabatteFactory(Adapter);
				}
				return _eKBelegeStaffelrabatteFactory;
			}
		}
		
		/// <summary>Returns the instance of the EKBelegeSteuernFactory, created on first use</summary>
		public EKBelegeSteuernFactory EKBelegeSteuern
		{
			get
			{
				if (_eKBelegeSteuernFactory == null)
				{
					_eKBelegeSteuernFactory = new EKBelegeSteuernFactory(Adapter);
				}
				return _eKBelegeSteuernFactory;
			}
		}

		/// <summary>Returns the instance of the EKBelegeVorgaengeFactory, created on first use</summary>
		public EKBelegeVorgaengeFactory EKBelegeVorgaenge
		{
			get
			{
				if (_eKBelegeVorgaengeFactory == null)
				{
					_eKBelegeVorgaengeFactory = new EKBelegeVorgaengeFactory(Adapter);
				}
				return _eKBelegeVorgaengeFactory;
			}
		}
		
		/// <summary>Returns the instance of the EKBelegeZKDFactory, created on first use</summary>
		public EKBelegeZKDFactory EKBelegeZKD
		{
			get
			{
				if (_eKBelegeZKDFactory == null)
				{
					_eKBelegeZKDFactory = new EKBelegeZKDFactory(Adapter);
				}
				return _eKBelegeZKDFactory;
			}
		}
		
		/// <summary>Returns the instance of the EKBelegeZuschlaegeFactory, created on first use</summary>
		public EKBelegeZuschlaegeFactory EKBelegeZuschlaege
		{
			get
			{
				if (_eKBelegeZuschlaegeFactory == null)
				{
					_eKBelegeZuschlaegeFactory = new EKBelegeZuschlaegeFactory(Adapter);
				}
				return _eKBelegeZuschlaegeFactory;
			}
		}
		
		/// <summary>Returns the instance of the EKVorgaengeFactory, created on first use</summary>
		public EKVorgaengeFactory EKVorgaenge
		{
			get
			{
				if (_eKVorgaengeFactory == null)
				{
					// The process factories are separate from EKBelegeVorgaenge. Each one gets its
					// own adapter-bound instance on first read.
					_eKVorgaengeFactory = new EKVorgaengeFactory(Adapter);
				}
				return _eKVorgaengeFactory;
			}
		}
		
		/// <summary>Returns the instance of the EKVorgaengePositionenFactory, created on first use</summary>
		public EKVorgaengePositionenFactory EKVorgaengePositionen
		{
			get
			{
				if (_eKVorgaengePositionenFactory == null)
				{
					_eKVorgaengePositionenFactory = new EKVorgaengePositionenFactory(Adapter);
				}
				return _eKVorgaengePositionenFactory;
			}
		}
		
		/// <summary>Returns the instance of the ElsterFactory, created on first use</summary>
		public ElsterFactory Elster
		{
			get
			{
				if (_elsterFactory == null)
				{
					// This factory is built the same way as the others, from the shared Adapter
					// and only on the first read.
					_elsterFactory = new ElsterFactory(Adapter);
				}
				return _elsterFactory;
			}
		}
		
		/// <summary>Returns the instance of the EmailTexteFactory, created on first use</summary>
		public EmailTexteFactory EmailTexte
		{
			get
			{
				if (_emailTexteFactory == null)
				{
					_emailTexteFactory = new EmailTexteFactory(Adapter);
				}
				return _emailTexteFactory;
			}
		}

		/// <summary>Returns the instance of the ExcelExportImportDefinitionFactory, created on first use</summary>
		public ExcelExportImportDefinitionFactory ExcelExportImportDefinition
		{
			get
			{
				if (_excelExportImportDefinitionFactory == null)
				{
					_excelExportImportDefinitionFactory = new ExcelExportImportDefinitionFactory(Adapter);
				}
				return _excelExportImportDefinitionFactory;
			}
		}
		
		/// <summary>Returns the instance of the FestkontenFactory, created on first use</summary>
		public FestkontenFactory Festkonten
		{
			get
			{
				if (_festkontenFactory == null)
				{
					_festkontenFactory = new FestkontenFactory(Adapter);
				}
				return _festkontenFactory;
			}
		}

		/// <summary>Returns the instance of the GruppenFactory, created on first use</summary>
		public GruppenFactory Gruppen
		{
			get
			{
				if (_gruppenFactory == null)
				{
					_gruppenFactory = new GruppenFactory(Adapter);
				}
				return _gruppenFactory;
			}
		}

		/// <summary>Returns the instance of the GSImportformateFactory, created on first use</summary>
		public GSImportformateFactory GSImportformate
		{
			get
			{
				if (_gSImportformateFactory == null)
				{
					// The GS factories follow the field naming rule shown here, where the first
					// letter of the property name is lowercased for the field.
					_gSImportformateFactory = new GSImportformateFactory(Adapter);
				}
				return _gSImportformateFactory;
			}
		}
		
		/// <summary>Returns the instance of the GSImportformateSpaltenFactory, created on first use</summary>
		public GSImportformateSpaltenFactory GSImportformateSpalten
		{
			get
			{
				if (_gSImportformateSpaltenFactory == null)
				{
					_gSImportformateSpaltenFactory = new GSImportformateSpaltenFactory(Adapter);
				}
				return _gSImportformateSpaltenFactory;
			}
		}
		
		/// <summary>Returns the instance of the GSKontoauszuegeFactory, created on first use</summary>
		public GSKontoauszuegeFactory GSKontoauszuege
		{
			get
			{
				if (_gSKontoauszuegeFactory == null)
				{
					_gSKontoauszuegeFactory = new GSKontoauszuegeFactory(Adapter);
				}
				return _gSKontoauszuegeFactory;
			}
		}
		
		/// <summary>Returns the instance of the GSNummernvorlagenFactory, created on first use</summary>
		public GSNummernvorlagenFactory GSNummernvorlagen
		{
			get
			{
				if (_gSNummernvorlagenFactory == null)
				{
					_gSNummernvorlagenFactory = new GSNummernvorlagenFactory(Adapter);
				}
				return _gSNummernvorlagenFactory;
			}
		}
		
		/// <summary>Returns the instance of the GSRueckgabeDetailsFactory, created on first use</summary>
		public GSRueckgabeDetailsFactory GSRueckgabeDetails
		{
			get
			{
				if (_gSRueckgabeDetailsFactory == null)
				{
					_gSRueckgabeDetailsFactory = new GSRueckgabeDetailsFactory(Adapter);
				}
				return _gSRueckgabeDetailsFactory;
			}
		}
		
		/// <summary>Returns the instance of the GSTemplatesFactory, created on first use</summary>
		public GSTemplatesFactory GSTemplates
		{
			get
			{
				if (_gSTemplatesFactory == null)
				{
					_gSTemplatesFactory = new GSTemplatesFactory(Adapter);
				}
				return _gSTemplatesFactory;
			}
		}
		
		/// <summary>Returns the instance of the GSTextmusterFactory, created on first use</summary>
		public GSTextmusterFactory GSTextmuster
		{
			get
			{
				if (_gSTextmusterFactory == null)
				{
					_gSTextmusterFactory = new GSTextmusterFactory(Adapter);
				}
				return _gSTextmusterFactory;
			}
		}
		
		/// <summary>Returns the instance of the HausbankenFactory, created on first use</summary>
		public HausbankenFactory Hausbanken
		{
			get
			{
				if (_hausbankenFactory == null)
				{
					// Hausbanken and HausbankenA are cached separately, so each one builds its own
					// factory on its first read.
					_hausbankenFactory = new HausbankenFactory(Adapter);
				}
				return _hausbankenFactory;
			}
		}

		/// <summary>Returns the instance of the HausbankenAFactory, created on first use</summary>
		public HausbankenAFactory HausbankenA
		{
			get
			{
				if (_hausbankenAFactory == null)
				{
					_hausbankenAFactory = new HausbankenAFactory(Adapter);
				}
				return _hausbankenAFactory;
			}
		}
	}
}
