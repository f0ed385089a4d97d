/*
 * Exposes one lazily created data factory per entity type on MainEntityFactories, each built from
 * the Adapter member. Every accessor follows the same path: read its own backing field, construct
 * the factory with Adapter only if that field is null, store it, and return it. Later reads of the
 * same property return the stored instance, so callers share one factory per entity type for as
 * long as this provider object and its fields are kept. The accessors do not depend on each other
 * and can be read in any order; reading one never builds the factory behind another.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Implements the generated DAO Factory protocol for the factories in this namespace
	/// </summary>
	public partial class MainEntityFactories : EntityAdapterProvider
	{
		#region DAO Factory accessors
		
			/// <summary> Implementation of the ArtikelZubehoerFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.ArtikelZubehoerFactory ArtikelZubehoer
			{
				// The first read builds the factory and later reads reuse it. For example, two
				// reads of ArtikelZubehoer in a row construct once and then return that same
				// object, so ReferenceEquals on the two results is true.
				get
				{ 
					// The null test alone separates a first read from a later one, and nothing
					// else is checked. If this field is set back to null by any member of the
					// partial class, the next read builds a new factory.
					if(_artikelZubehoerFactory==null)
					{
						// Adapter is read only here, at the moment of construction. Later reads
						// never pass Adapter again, so the cached factory keeps whatever it was
						// given on the first read.
						_artikelZubehoerFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.ArtikelZubehoerFactory(Adapter);
					}
					return _artikelZubehoerFactory;
				}
			}
		
			/// <summary> Implementation of the ArtikelZubehoerStaffelFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.ArtikelZubehoerStaffelFactory ArtikelZubehoerStaffel
			{
				// Reading this property is independent of ArtikelZubehoer. Building one of the two
				// factories leaves the other's field untouched.
				get
				{ 
					if(_artikelZubehoerStaffelFactory==null)
					{
						// If this constructor throws, the assignment never happens and the field
						// stays null. The next read then tries construction again instead of
						// returning a half-built value.
						_artikelZubehoerStaffelFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.ArtikelZubehoerStaffelFactory(Adapter);
					}
					return _artikelZubehoerStaffelFactory;
				}
			}
		
			/// <summary> Implementation of the AuswertungskreiseJournaleFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.AuswertungskreiseJournaleFactory AuswertungskreiseJournale
			{
				// A read has one of two outcomes. On a first read the factory is built, stored and
				// returned. On later reads the stored one is returned, with no construction in
				// between.
				get
				{ 
					if(_auswertungskreiseJournaleFactory==null)
					{
						// Construction is deferred until a caller actually asks for this factory.
						// A provider that never reads AuswertungskreiseJournale never builds it.
						_auswertungskreiseJournaleFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.AuswertungskreiseJournaleFactory(Adapter);
					}
					return _auswertungskreiseJournaleFactory;
				}
			}
		
			/// <summary> Implementation of the AuswertungspaketFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.AuswertungspaketFactory Auswertungspaket
			{
				// The property has only a getter. Callers cannot swap in their own factory through
				// it and always receive the instance built here.
				get
				{ 
					if(_auswertungspaketFactory==null)
					{
						// Auswertungspaket and Auswertungspakete below keep separate fields and
						// separate factory types. Reading one never satisfies or replaces the
						// other.
						_auswertungspaketFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.AuswertungspaketFactory(Adapter);
					}
					return _auswertungspaketFactory;
				}
			}
		
			/// <summary> Implementation of the AuswertungspaketeFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.AuswertungspaketeFactory Auswertungspakete
			{
				// Repeated reads are cheap after the first one, because they amount to a null
				// comparison and a field return.
				get
				{ 
					if(_auswertungspaketeFactory==null)
					{
						_auswertungspaketeFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.AuswertungspaketeFactory(Adapter);
					}
					// The same reference is handed back on every read after the first, so any
					// state kept inside the factory is shared by all callers of this property.
					return _auswertungspaketeFactory;
				}
			}
		
			/// <summary> Implementation of the BankverbindungenAFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BankverbindungenAFactory BankverbindungenA
			{
				// The BankverbindungenA, CH, D and L accessors are four independent lazy slots.
				// Building one leaves the other three null until they are read.
				get
				{ 
					if(_bankverbindungenAFactory==null)
					{
						// The factory is constructed with the value Adapter returns at this
						// moment. For example, if the first read of BankverbindungenA happens
						// before Adapter is changed, the stored factory was built with the earlier
						// value.
						_bankverbindungenAFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BankverbindungenAFactory(Adapter);
					}
					return _bankverbindungenAFactory;
				}
			}
		
			/// <summary> Implementation of the BankverbindungenCHFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BankverbindungenCHFactory BankverbindungenCH
			{
				// This accessor works like BankverbindungenA but uses its own field, so each of
				// the four bank-connection factories has its own instance.
				get
				{ 
					if(_bankverbindungenCHFactory==null)
					{
						_bankverbindungenCHFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BankverbindungenCHFactory(Adapter);
					}
					// The cached factory is returned unchanged. This getter never resets or
					// rebuilds the field itself.
					return _bankverbindungenCHFactory;
				}
			}
		
			/// <summary> Implementation of the BankverbindungenDFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BankverbindungenDFactory BankverbindungenD
			{
				// The first read constructs the factory. After that, the getter only compares the
				// field to null and returns it.
				get
				{ 
					if(_bankverbindungenDFactory==null)
					{
						// A failure here leaves the field null, so a later read of
						// BankverbindungenD repeats the construction attempt.
						_bankverbindungenDFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BankverbindungenDFactory(Adapter);
					}
					return _bankverbindungenDFactory;
				}
			}
		
			/// <summary> Implementation of the BankverbindungenLFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BankverbindungenLFactory BankverbindungenL
			{
				// The BankverbindungenL instance is distinct from the A, CH and D instances, even
				// though all four are built from the same Adapter.
				get
				{ 
					if(_bankverbindungenLFactory==null)
					{
						_bankverbindungenLFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BankverbindungenLFactory(Adapter);
					}
					return _bankverbindungenLFactory;
				}
			}
		
			/// <summary> Implementation of the BankverbindungsimportFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BankverbindungsimportFactory Bankverbindungsimport
			{
				// The Bankverbindungsimport and BankverbindungsimportSpalten factories are cached
				// separately. Reading the first does not create the second.
				get
				{ 
					if(_bankverbindungsimportFactory==null)
					{
						// Construction happens inside the null branch only, so this constructor
						// runs at most once per successful first read.
						_bankverbindungsimportFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BankverbindungsimportFactory(Adapter);
					}
					return _bankverbindungsimportFactory;
				}
			}
		
			/// <summary> Implementation of the BankverbindungsimportSpaltenFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BankverbindungsimportSpaltenFactory BankverbindungsimportSpalten
			{
				// Same lazy pattern: a null field triggers construction, and a set field is
				// returned directly.
				get
				{ 
					if(_bankverbindungsimportSpaltenFactory==null)
					{
						_bankverbindungsimportSpaltenFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BankverbindungsimportSpaltenFactory(Adapter);
					}
					// Callers can hold on to the returned factory or read the property again. Both
					// give the same object until the field is cleared.
					return _bankverbindungsimportSpaltenFactory;
				}
			}
		
			/// <summary> Implementation of the BatchesFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BatchesFactory Batches
			{
				// Batches is built on demand like every other accessor here. Its field is null
				// until the first read.
				get
				{ 
					if(_batchesFactory==null)
					{
						// The factory receives Adapter as its only constructor argument, the same
						// argument every other accessor in this class passes.
						_batchesFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BatchesFactory(Adapter);
					}
					return _batchesFactory;
				}
			}
		
			/// <summary> Implementation of the BedarfverursachertypenFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BedarfverursachertypenFactory Bedarfverursachertypen
			{
				// The first read of Bedarfverursachertypen creates and caches the factory, and
				// every later read returns that cached object.
				get
				{ 
					if(_bedarfverursachertypenFactory==null)
					{
						_bedarfverursachertypenFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BedarfverursachertypenFactory(Adapter);
					}
					// Returning the field rather than a new object keeps one
					// Bedarfverursachertypen factory per provider instance.
					return _bedarfverursachertypenFactory;
				}
			}
		
			/// <summary> Implementation of the BelegartenAdressenFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BelegartenAdressenFactory BelegartenAdressen
			{
				// BelegartenAdressen and BelegartenWorkflow keep their own fields, so each is
				// created independently on its own first read.
				get
				{ 
					if(_belegartenAdressenFactory==null)
					{
						// If the constructor throws, the exception reaches the caller and the
						// field remains null for the next attempt.
						_belegartenAdressenFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BelegartenAdressenFactory(Adapter);
					}
					return _belegartenAdressenFactory;
				}
			}
		
			/// <summary> Implementation of the BelegartenWorkflowFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BelegartenWorkflowFactory BelegartenWorkflow
			{
				// This getter only reads and, on the first successful call, writes its own backing
				// field. It touches no other state of the class.
				get
				{ 
					if(_belegartenWorkflowFactory==null)
					{
						_belegartenWorkflowFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BelegartenWorkflowFactory(Adapter);
					}
					return _belegartenWorkflowFactory;
				}
			}
		
			/// <summary> Implementation of the BelegeExportFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BelegeExportFactory BelegeExport
			{
				// BelegeExport is constructed lazily. The cost of building it is paid on the first
				// read, not when the provider is created.
				get
				{ 
					if(_belegeExportFactory==null)
					{
						// Adapter is evaluated once, here, for this factory. Later changes to what
						// Adapter returns are not passed to an already cached BelegeExport factory
						// by this getter.
						_belegeExportFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BelegeExportFactory(Adapter);
					}
					return _belegeExportFactory;
				}
			}
		
			/// <summary> Implementation of the BelegeImportFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BelegeImportFactory BelegeImport
			{
				// BelegeImport, BelegeImportDetail and BelegeImportFehler are three separate
				// cached factories. Any one can be read first without affecting the other two.
				get
				{ 
					if(_belegeImportFactory==null)
					{
						_belegeImportFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BelegeImportFactory(Adapter);
					}
					// Later reads skip the constructor and return this stored reference directly.
					return _belegeImportFactory;
				}
			}
		
			/// <summary> Implementation of the BelegeImportDetailFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BelegeImportDetailFactory BelegeImportDetail
			{
				// The field is compared to null on every read, and only a null value leads to
				// construction.
				get
				{ 
					if(_belegeImportDetailFactory==null)
					{
						_belegeImportDetailFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BelegeImportDetailFactory(Adapter);
					}
					return _belegeImportDetailFactory;
				}
			}
		
			/// <summary> Implementation of the BelegeImportFehlerFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BelegeImportFehlerFactory BelegeImportFehler
			{
				// The BelegeImportFehler factory is built at most once per successful first read
				// and then reused.
				get
				{ 
					if(_belegeImportFehlerFactory==null)
					{
						_belegeImportFehlerFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BelegeImportFehlerFactory(Adapter);
					}
					// Because the same instance is returned on every read, any state the factory
					// keeps is visible to every caller of this property.
					return _belegeImportFehlerFactory;
				}
			}
		
			/// <summary> Implementation of the BelegerfassungGridDataFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BelegerfassungGridDataFactory BelegerfassungGridData
			{
				// The BelegerfassungGridData, GridField and GridTitle accessors are independent.
				// Each creates its own factory the first time it is read.
				get
				{ 
					if(_belegerfassungGridDataFactory==null)
					{
						// The constructor is called with Adapter only when the field is null, so
						// later reads never construct a second GridData factory.
						_belegerfassungGridDataFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BelegerfassungGridDataFactory(Adapter);
					}
					return _belegerfassungGridDataFactory;
				}
			}
		
			/// <summary> Implementation of the BelegerfassungGridFieldFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BelegerfassungGridFieldFactory BelegerfassungGridField
			{
				// Same two-outcome getter: build and store on the first read, return the stored
				// instance afterwards.
				get
				{ 
					if(_belegerfassungGridFieldFactory==null)
					{
						_belegerfassungGridFieldFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BelegerfassungGridFieldFactory(Adapter);
					}
					return _belegerfassungGridFieldFactory;
				}
			}
		
			/// <summary> Implementation of the BelegerfassungGridTitleFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BelegerfassungGridTitleFactory BelegerfassungGridTitle
			{
				// The BelegerfassungGridTitle factory stays unbuilt until a caller reads this
				// property.
				get
				{ 
					if(_belegerfassungGridTitleFactory==null)
					{
						_belegerfassungGridTitleFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BelegerfassungGridTitleFactory(Adapter);
					}
					// The cached reference is returned without re-checking Adapter, so the factory
					// keeps the Adapter it was constructed with.
					return _belegerfassungGridTitleFactory;
				}
			}
		
			/// <summary> Implementation of the BelegnachweiseFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BelegnachweiseFactory Belegnachweise
			{
				// The Belegnachweise factory is created on the first read and reused on every
				// later read of this property.
				get
				{ 
					if(_belegnachweiseFactory==null)
					{
						// If construction fails, nothing is cached, and the next read of
						// Belegnachweise retries with the then-current Adapter.
						_belegnachweiseFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BelegnachweiseFactory(Adapter);
					}
					return _belegnachweiseFactory;
				}
			}
		
			/// <summary> Implementation of the BesteuerungsartenFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BesteuerungsartenFactory Besteuerungsarten
			{
				// The null check is the only condition this getter uses, so the only way to get a
				// fresh Besteuerungsarten factory is for the field to be null again.
				get
				{ 
					if(_besteuerungsartenFactory==null)
					{
						_besteuerungsartenFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BesteuerungsartenFactory(Adapter);
					}
					return _besteuerungsartenFactory;
				}
			}
		
			/// <summary> Implementation of the BewertungssaetzeFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BewertungssaetzeFactory Bewertungssaetze
			{
				// Bewertungssaetze follows the same lazy pattern and shares no field with any
				// other accessor.
				get
				{ 
					if(_bewertungssaetzeFactory==null)
					{
						_bewertungssaetzeFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BewertungssaetzeFactory(Adapter);
					}
					// One Bewertungssaetze factory is kept per provider object, and this line
					// hands back that single instance.
					return _bewertungssaetzeFactory;
				}
			}
		
			/// <summary> Implementation of the BilanzdefinitionFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BilanzdefinitionFactory Bilanzdefinition
			{
				// Bilanzdefinition is independent of the BilanzEinstellungen group that follows.
				// Reading one does not create the other.
				get
				{ 
					if(_bilanzdefinitionFactory==null)
					{
						_bilanzdefinitionFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BilanzdefinitionFactory(Adapter);
					}
					// After the first read, the getter is a null comparison followed by this
					// return.
					return _bilanzdefinitionFactory;
				}
			}
		
			/// <summary> Implementation of the BilanzEinstellungenFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BilanzEinstellungenFactory BilanzEinstellungen
			{
				// BilanzEinstellungen and its four Dets variants each have their own backing field
				// and their own factory type.
				get
				{ 
					if(_bilanzEinstellungenFactory==null)
					{
						// Adapter is passed once at construction. Later reads of
						// BilanzEinstellungen return the factory built with that first value.
						_bilanzEinstellungenFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BilanzEinstellungenFactory(Adapter);
					}
					return _bilanzEinstellungenFactory;
				}
			}
		
			/// <summary> Implementation of the BilanzEinstellungenDetsFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BilanzEinstellungenDetsFactory BilanzEinstellungenDets
			{
				// A first read of BilanzEinstellungenDets builds the factory. For example, reading
				// it twice runs the constructor once and returns the same object both times.
				get
				{ 
					if(_bilanzEinstellungenDetsFactory==null)
					{
						_bilanzEinstellungenDetsFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BilanzEinstellungenDetsFactory(Adapter);
					}
					return _bilanzEinstellungenDetsFactory;
				}
			}
		
			/// <summary> Implementation of the BilanzEinstellungenDetsKstFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BilanzEinstellungenDetsKstFactory BilanzEinstellungenDetsKst
			{
				// The DetsKst, DetsMand and DetsSp accessors are filled independently. Reading
				// DetsKst leaves the other two fields null.
				get
				{ 
					if(_bilanzEinstellungenDetsKstFactory==null)
					{
						// An exception thrown here leaves the DetsKst field null, so a later read
						// tries to build it again.
						_bilanzEinstellungenDetsKstFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BilanzEinstellungenDetsKstFactory(Adapter);
					}
					return _bilanzEinstellungenDetsKstFactory;
				}
			}
		
			/// <summary> Implementation of the BilanzEinstellungenDetsMandFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BilanzEinstellungenDetsMandFactory BilanzEinstellungenDetsMand
			{
				// BilanzEinstellungenDetsMand is built on the first read and then reused, in the
				// same way as its sibling accessors.
				get
				{ 
					if(_bilanzEinstellungenDetsMandFactory==null)
					{
						_bilanzEinstellungenDetsMandFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BilanzEinstellungenDetsMandFactory(Adapter);
					}
					return _bilanzEinstellungenDetsMandFactory;
				}
			}
		
			/// <summary> Implementation of the BilanzEinstellungenDetsSpFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BilanzEinstellungenDetsSpFactory BilanzEinstellungenDetsSp
			{
				// Like every other getter here, this one reads and writes only its own field, here
				// the DetsSp one.
				get
				{ 
					if(_bilanzEinstellungenDetsSpFactory==null)
					{
						_bilanzEinstellungenDetsSpFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BilanzEinstellungenDetsSpFactory(Adapter);
					}
					// The stored DetsSp factory is returned unchanged on every read after the
					// first.
					return _bilanzEinstellungenDetsSpFactory;
				}
			}
		
			/// <summary> Implementation of the BuchungserfassungFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungFactory Buchungserfassung
			{
				// Buchungserfassung heads a long run of related accessors. Each one is an
				// independent lazy slot with its own backing field, so there is no required order
				// among them.
				get
				{ 
					if(_buchungserfassungFactory==null)
					{
						// The base Buchungserfassung factory is built only when this property is
						// read, never as a side effect of reading a variant such as
						// BuchungserfassungA.
						_buchungserfassungFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungFactory(Adapter);
					}
					return _buchungserfassungFactory;
				}
			}
		
			/// <summary> Implementation of the BuchungserfassungAFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungAFactory BuchungserfassungA
			{
				// BuchungserfassungA keeps its own instance, separate from the Buchungserfassung
				// factory above.
				get
				{ 
					if(_buchungserfassungAFactory==null)
					{
						_buchungserfassungAFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungAFactory(Adapter);
					}
					// The same BuchungserfassungA reference is returned on every read after
					// construction.
					return _buchungserfassungAFactory;
				}
			}
		
			/// <summary> Implementation of the BuchungserfassungAbschlussFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungAbschlussFactory BuchungserfassungAbschluss
			{
				// BuchungserfassungAbschluss is built on first access and cached after that.
				get
				{ 
					if(_buchungserfassungAbschlussFactory==null)
					{
						// Adapter at the moment of this first read becomes the factory's
						// constructor argument. Later reads do not pass it again.
						_buchungserfassungAbschlussFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungAbschlussFactory(Adapter);
					}
					return _buchungserfassungAbschlussFactory;
				}
			}
		
			/// <summary> Implementation of the BuchungserfassungAkzFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungAkzFactory BuchungserfassungAkz
			{
				// BuchungserfassungAkz and BuchungserfassungAkzA are separate slots. Either can be
				// read first.
				get
				{ 
					if(_buchungserfassungAkzFactory==null)
					{
						_buchungserfassungAkzFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungAkzFactory(Adapter);
					}
					// Later reads of BuchungserfassungAkz return this cached instance without
					// calling the constructor.
					return _buchungserfassungAkzFactory;
				}
			}
		
			/// <summary> Implementation of the BuchungserfassungAkzAFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungAkzAFactory BuchungserfassungAkzA
			{
				// Same lazy getter: the AkzA factory is created on the first read and reused on
				// every later read.
				get
				{ 
					if(_buchungserfassungAkzAFactory==null)
					{
						// If this constructor fails, the AkzA field remains null and the failure
						// reaches the caller unchanged.
						_buchungserfassungAkzAFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungAkzAFactory(Adapter);
					}
					return _buchungserfassungAkzAFactory;
				}
			}
		
			/// <summary> Implementation of the BuchungserfassungBGFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungBGFactory BuchungserfassungBG
			{
				// BuchungserfassungBG follows the pattern without variation: a null field means
				// build, a set field means return.
				get
				{ 
					if(_buchungserfassungBGFactory==null)
					{
						_buchungserfassungBGFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungBGFactory(Adapter);
					}
					return _buchungserfassungBGFactory;
				}
			}
		
			/// <summary> Implementation of the BuchungserfassungMusterFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungMusterFactory BuchungserfassungMuster
			{
				// The Muster factory and its SDiv and TDiv variants below are built and cached
				// independently of each other.
				get
				{ 
					if(_buchungserfassungMusterFactory==null)
					{
						_buchungserfassungMusterFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungMusterFactory(Adapter);
					}
					// The Muster factory is reused for every later read, so any state it keeps is
					// shared by all callers of this property.
					return _buchungserfassungMusterFactory;
				}
			}
		
			/// <summary> Implementation of the BuchungserfassungMusterSDivFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungMusterSDivFactory BuchungserfassungMusterSDiv
			{
				// BuchungserfassungMusterSDiv is created on the first read of this property, not
				// when Muster is read.
				get
				{ 
					if(_buchungserfassungMusterSDivFactory==null)
					{
						_buchungserfassungMusterSDivFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungMusterSDivFactory(Adapter);
					}
					return _buchungserfassungMusterSDivFactory;
				}
			}
		
			/// <summary> Implementation of the BuchungserfassungMusterTDivFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungMusterTDivFactory BuchungserfassungMusterTDiv
			{
				// The MusterTDiv field is filled the first time this property is read and is then
				// reused.
				get
				{ 
					if(_buchungserfassungMusterTDivFactory==null)
					{
						_buchungserfassungMusterTDivFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungMusterTDivFactory(Adapter);
					}
					// This return gives back the single MusterTDiv factory kept by this provider
					// object.
					return _buchungserfassungMusterTDivFactory;
				}
			}
		
			/// <summary> Implementation of the BuchungserfassungOpFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungOpFactory BuchungserfassungOp
			{
				// BuchungserfassungOp and BuchungserfassungOpA are two separate cached factories
				// with no shared state in this class.
				get
				{ 
					if(_buchungserfassungOpFactory==null)
					{
						// The Op factory is constructed with Adapter once, on the first read that
						// finds the field null.
						_buchungserfassungOpFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungOpFactory(Adapter);
					}
					return _buchungserfassungOpFactory;
				}
			}
		
			/// <summary> Implementation of the BuchungserfassungOpAFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungOpAFactory BuchungserfassungOpA
			{
				// Reading OpA does not build Op, and reading Op does not build OpA.
				get
				{ 
					if(_buchungserfassungOpAFactory==null)
					{
						_buchungserfassungOpAFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungOpAFactory(Adapter);
					}
					return _buchungserfassungOpAFactory;
				}
			}
		
			/// <summary> Implementation of the BuchungserfassungPeriodikFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungPeriodikFactory BuchungserfassungPeriodik
			{
				// BuchungserfassungPeriodik is built lazily. Its constructor runs on the first
				// read and not again unless the field becomes null.
				get
				{ 
					if(_buchungserfassungPeriodikFactory==null)
					{
						_buchungserfassungPeriodikFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungPeriodikFactory(Adapter);
					}
					// Later reads return the cached Periodik factory directly.
					return _buchungserfassungPeriodikFactory;
				}
			}
		
			/// <summary> Implementation of the BuchungserfassungSDivFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungSDivFactory BuchungserfassungSDiv
			{
				// The SDiv, SDivA and SDivBG accessors each fill their own field, so reading one
				// leaves the other two unbuilt.
				get
				{ 
					if(_buchungserfassungSDivFactory==null)
					{
						_buchungserfassungSDivFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungSDivFactory(Adapter);
					}
					// One SDiv factory per provider object: this line returns the instance created
					// on the first read.
					return _buchungserfassungSDivFactory;
				}
			}
		
			/// <summary> Implementation of the BuchungserfassungSDivAFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungSDivAFactory BuchungserfassungSDivA
			{
				// SDivA is built the first time this getter sees a null field and is returned as
				// is after that.
				get
				{ 
					if(_buchungserfassungSDivAFactory==null)
					{
						// A failed construction leaves SDivA null, so the next read of this
						// property attempts construction again.
						_buchungserfassungSDivAFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungSDivAFactory(Adapter);
					}
					return _buchungserfassungSDivAFactory;
				}
			}
		
			/// <summary> Implementation of the BuchungserfassungSDivBGFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungSDivBGFactory BuchungserfassungSDivBG
			{
				// BuchungserfassungSDivBG follows the same build-once, return-after pattern as its
				// two siblings.
				get
				{ 
					if(_buchungserfassungSDivBGFactory==null)
					{
						_buchungserfassungSDivBGFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungSDivBGFactory(Adapter);
					}
					return _buchungserfassungSDivBGFactory;
				}
			}
		
			/// <summary> Implementation of the BuchungserfassungSitzungenFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungSitzungenFactory BuchungserfassungSitzungen
			{
				// BuchungserfassungSitzungen and SitzungenA keep separate fields and separate
				// instances.
				get
				{ 
					if(_buchungserfassungSitzungenFactory==null)
					{
						_buchungserfassungSitzungenFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungSitzungenFactory(Adapter);
					}
					// Every read after the first returns this same Sitzungen instance.
					return _buchungserfassungSitzungenFactory;
				}
			}
		
			/// <summary> Implementation of the BuchungserfassungSitzungenAFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungSitzungenAFactory BuchungserfassungSitzungenA
			{
				// SitzungenA is constructed with Adapter on its first read and is not affected by
				// reads of Sitzungen.
				get
				{ 
					if(_buchungserfassungSitzungenAFactory==null)
					{
						_buchungserfassungSitzungenAFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungSitzungenAFactory(Adapter);
					}
					return _buchungserfassungSitzungenAFactory;
				}
			}
		
			/// <summary> Implementation of the BuchungserfassungTDivFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungTDivFactory BuchungserfassungTDiv
			{
				// The TDiv group (TDiv, TDivA and TDivBG) works like the SDiv group: three
				// independent lazy slots.
				get
				{ 
					if(_buchungserfassungTDivFactory==null)
					{
						// The TDiv factory receives Adapter only at this construction. Cached
						// reads skip this line entirely.
						_buchungserfassungTDivFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungTDivFactory(Adapter);
					}
					return _buchungserfassungTDivFactory;
				}
			}
		
			/// <summary> Implementation of the BuchungserfassungTDivAFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungTDivAFactory BuchungserfassungTDivA
			{
				// A first read of TDivA builds the factory, and a second read returns the very
				// same object.
				get
				{ 
					if(_buchungserfassungTDivAFactory==null)
					{
						_buchungserfassungTDivAFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungTDivAFactory(Adapter);
					}
					return _buchungserfassungTDivAFactory;
				}
			}
		
			/// <summary> Implementation of the BuchungserfassungTDivBGFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungTDivBGFactory BuchungserfassungTDivBG
			{
				// TDivBG is the last of the Buchungserfassung accessors. Like the others, it is
				// built only on demand.
				get
				{ 
					if(_buchungserfassungTDivBGFactory==null)
					{
						_buchungserfassungTDivBGFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungserfassungTDivBGFactory(Adapter);
					}
					// The cached TDivBG factory is returned here on every read after the first.
					return _buchungserfassungTDivBGFactory;
				}
			}
		
			/// <summary> Implementation of the BuchungsimportFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungsimportFactory Buchungsimport
			{
				// Buchungsimport and BuchungsimportSpalten are cached separately, in the same way
				// as the Bankverbindungsimport pair above.
				get
				{ 
					if(_buchungsimportFactory==null)
					{
						// Construction runs only when the Buchungsimport field is null, so at most
						// one successful build happens per provider object.
						_buchungsimportFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungsimportFactory(Adapter);
					}
					return _buchungsimportFactory;
				}
			}
		
			/// <summary> Implementation of the BuchungsimportSpaltenFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungsimportSpaltenFactory BuchungsimportSpalten
			{
				// BuchungsimportSpalten is created on its own first read and not as a side effect
				// of reading Buchungsimport.
				get
				{ 
					if(_buchungsimportSpaltenFactory==null)
					{
						_buchungsimportSpaltenFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungsimportSpaltenFactory(Adapter);
					}
					return _buchungsimportSpaltenFactory;
				}
			}
		
			/// <summary> Implementation of the BuchungsjournalFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungsjournalFactory Buchungsjournal
			{
				// Buchungsjournal is built lazily and then reused, and its field is read and
				// written only by this getter.
				get
				{ 
					if(_buchungsjournalFactory==null)
					{
						_buchungsjournalFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungsjournalFactory(Adapter);
					}
					// Returning the stored reference means all readers share one Buchungsjournal
					// factory.
					return _buchungsjournalFactory;
				}
			}
		
			/// <summary> Implementation of the BuchungsmatrixFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungsmatrixFactory Buchungsmatrix
			{
				// Buchungsmatrix follows the same getter pattern: null field, construct and store;
				// otherwise return.
				get
				{ 
					if(_buchungsmatrixFactory==null)
					{
						// If the Buchungsmatrix constructor throws, no instance is cached and the
						// next read retries.
						_buchungsmatrixFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungsmatrixFactory(Adapter);
					}
					return _buchungsmatrixFactory;
				}
			}
		
			/// <summary> Implementation of the BuchungstransferPositionenFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungstransferPositionenFactory BuchungstransferPositionen
			{
				// BuchungstransferPositionen and BuchungstransferStapel are independent slots.
				// Reading one leaves the other unbuilt.
				get
				{ 
					if(_buchungstransferPositionenFactory==null)
					{
						_buchungstransferPositionenFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungstransferPositionenFactory(Adapter);
					}
					return _buchungstransferPositionenFactory;
				}
			}
		
			/// <summary> Implementation of the BuchungstransferStapelFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungstransferStapelFactory BuchungstransferStapel
			{
				// The Stapel factory is created on its first read with the current Adapter.
				get
				{ 
					if(_buchungstransferStapelFactory==null)
					{
						_buchungstransferStapelFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.BuchungstransferStapelFactory(Adapter);
					}
					// After that first read, this return is reached directly, without
					// construction.
					return _buchungstransferStapelFactory;
				}
			}
		
			/// <summary> Implementation of the ChargenFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.ChargenFactory Chargen
			{
				// Chargen is built on demand and cached for the lifetime of the provider object's
				// field.
				get
				{ 
					if(_chargenFactory==null)
					{
						_chargenFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.ChargenFactory(Adapter);
					}
					// Each read after construction yields the identical Chargen instance.
					return _chargenFactory;
				}
			}
		
			/// <summary> Implementation of the ChefInfoFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.ChefInfoFactory ChefInfo
			{
				// ChefInfo and CheflisteVorlagen have separate fields. The first read of each
				// builds only that factory.
				get
				{ 
					if(_chefInfoFactory==null)
					{
						_chefInfoFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.ChefInfoFactory(Adapter);
					}
					// This line returns the cached ChefInfo factory on every read after the first.
					return _chefInfoFactory;
				}
			}
		
			/// <summary> Implementation of the CheflisteVorlagenFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.CheflisteVorlagenFactory CheflisteVorlagen
			{
				// CheflisteVorlagen is created lazily from Adapter, like every other accessor in
				// this class.
				get
				{ 
					if(_cheflisteVorlagenFactory==null)
					{
						_cheflisteVorlagenFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.CheflisteVorlagenFactory(Adapter);
					}
					return _cheflisteVorlagenFactory;
				}
			}
		
			/// <summary> Implementation of the CloudStorageFilesFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.CloudStorageFilesFactory CloudStorageFiles
			{
				// CloudStorageFiles is constructed on the first read and reused afterwards.
				get
				{ 
					if(_cloudStorageFilesFactory==null)
					{
						// Adapter is handed to the CloudStorageFiles constructor only here, on the
						// read that finds the field null.
						_cloudStorageFilesFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.CloudStorageFilesFactory(Adapter);
					}
					return _cloudStorageFilesFactory;
				}
			}
		
			/// <summary> Implementation of the DatevkonfigurationFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.DatevkonfigurationFactory Datevkonfiguration
			{
				// Datevkonfiguration, Datevsteuerschluessel and DatevSteuertransformation are
				// three independent lazy slots.
				get
				{ 
					if(_datevkonfigurationFactory==null)
					{
						_datevkonfigurationFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.DatevkonfigurationFactory(Adapter);
					}
					// Later reads return this Datevkonfiguration instance without calling its
					// constructor again.
					return _datevkonfigurationFactory;
				}
			}
		
			/// <summary> Implementation of the DatevsteuerschluesselFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.DatevsteuerschluesselFactory Datevsteuerschluessel
			{
				// Datevsteuerschluessel is built the first time this property is read and then
				// kept.
				get
				{ 
					if(_datevsteuerschluesselFactory==null)
					{
						_datevsteuerschluesselFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.DatevsteuerschluesselFactory(Adapter);
					}
					return _datevsteuerschluesselFactory;
				}
			}
		
			/// <summary> Implementation of the DatevSteuertransformationFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.DatevSteuertransformationFactory DatevSteuertransformation
			{
				// DatevSteuertransformation follows the same build-once pattern with its own
				// backing field.
				get
				{ 
					if(_datevSteuertransformationFactory==null)
					{
						// A failure in this constructor leaves the field null, so the next read of
						// DatevSteuertransformation tries again.
						_datevSteuertransformationFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.DatevSteuertransformationFactory(Adapter);
					}
					return _datevSteuertransformationFactory;
				}
			}
		
			/// <summary> Implementation of the DispoArtikelFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.DispoArtikelFactory DispoArtikel
			{
				// DispoArtikel and DispoHistory are cached separately. Neither read creates the
				// other.
				get
				{ 
					if(_dispoArtikelFactory==null)
					{
						_dispoArtikelFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.DispoArtikelFactory(Adapter);
					}
					// One DispoArtikel factory is kept per provider object and returned here.
					return _dispoArtikelFactory;
				}
			}
		
			/// <summary> Implementation of the DispoHistoryFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.DispoHistoryFactory DispoHistory
			{
				// DispoHistory is created on demand, and later reads skip construction.
				get
				{ 
					if(_dispoHistoryFactory==null)
					{
						_dispoHistoryFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.DispoHistoryFactory(Adapter);
					}
					return _dispoHistoryFactory;
				}
			}
		
			/// <summary> Implementation of the DispostapelFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.DispostapelFactory Dispostapel
			{
				// The Dispostapel, DispostapelPositionen and DispostapelPositionenVerursacher
				// accessors are independent. Each fills only its own field.
				get
				{ 
					if(_dispostapelFactory==null)
					{
						_dispostapelFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.DispostapelFactory(Adapter);
					}
					// Every read of Dispostapel after the first returns this cached factory.
					return _dispostapelFactory;
				}
			}
		
			/// <summary> Implementation of the DispostapelPositionenFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.DispostapelPositionenFactory DispostapelPositionen
			{
				// DispostapelPositionen is built on its first read, whether or not Dispostapel has
				// been read before.
				get
				{ 
					if(_dispostapelPositionenFactory==null)
					{
						_dispostapelPositionenFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.DispostapelPositionenFactory(Adapter);
					}
					return _dispostapelPositionenFactory;
				}
			}
		
			/// <summary> Implementation of the DispostapelPositionenVerursacherFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.DispostapelPositionenVerursacherFactory DispostapelPositionenVerursacher
			{
				// DispostapelPositionenVerursacher is constructed lazily and then reused, without
				// depending on the two Dispostapel accessors above.
				get
				{ 
					if(_dispostapelPositionenVerursacherFactory==null)
					{
						_dispostapelPositionenVerursacherFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.DispostapelPositionenVerursacherFactory(Adapter);
					}
					// This return hands back the single stored Verursacher factory.
					return _dispostapelPositionenVerursacherFactory;
				}
			}
		
			/// <summary> Implementation of the DMSDocumentLinkFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.DMSDocumentLinkFactory DMSDocumentLink
			{
				// DMSDocumentLink and DMSTrefferlisteSpalten each create their own factory on
				// their own first read.
				get
				{ 
					if(_dMSDocumentLinkFactory==null)
					{
						// The DMSDocumentLink factory receives the value Adapter returns at this
						// first read.
						_dMSDocumentLinkFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.DMSDocumentLinkFactory(Adapter);
					}
					return _dMSDocumentLinkFactory;
				}
			}
		
			/// <summary> Implementation of the DMSTrefferlisteSpaltenFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.DMSTrefferlisteSpaltenFactory DMSTrefferlisteSpalten
			{
				// DMSTrefferlisteSpalten follows the same lazy getter: null means construct,
				// otherwise return the stored instance.
				get
				{ 
					if(_dMSTrefferlisteSpaltenFactory==null)
					{
						_dMSTrefferlisteSpaltenFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.DMSTrefferlisteSpaltenFactory(Adapter);
					}
					return _dMSTrefferlisteSpaltenFactory;
				}
			}
		
			/// <summary> Implementation of the DruckbelegeFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.DruckbelegeFactory Druckbelege
			{
				// Druckbelege, DruckbelegeA and DruckbelegeD are three separate cached factories,
				// and any of them can be read first.
				get
				{ 
					if(_druckbelegeFactory==null)
					{
						_druckbelegeFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.DruckbelegeFactory(Adapter);
					}
					// Later reads of Druckbelege return this cached instance directly.
					return _druckbelegeFactory;
				}
			}
		
			/// <summary> Implementation of the DruckbelegeAFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.DruckbelegeAFactory DruckbelegeA
			{
				// DruckbelegeA is created on its first read and stays separate from the
				// Druckbelege and DruckbelegeD instances.
				get
				{ 
					if(_druckbelegeAFactory==null)
					{
						_druckbelegeAFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.DruckbelegeAFactory(Adapter);
					}
					return _druckbelegeAFactory;
				}
			}
		
			/// <summary> Implementation of the DruckbelegeDFactory Entity factory accessor</summary>
			public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.DruckbelegeDFactory DruckbelegeD
			{
				// DruckbelegeD, the last accessor in this file, is built on its first read and
				// returned unchanged on every later read.
				get
				{ 
					if(_druckbelegeDFactory==null)
					{
						// If this constructor throws, the DruckbelegeD field stays null and the
						// next read retries construction with the then-current Adapter.
						_druckbelegeDFactory = new Renlarex.OfficeLine.Data.Entities.Main.DataFactories.DruckbelegeDFactory(Adapter);
					}
					return _druckbelegeDFactory;
				}
			}
		
		#endregion
	}
}
