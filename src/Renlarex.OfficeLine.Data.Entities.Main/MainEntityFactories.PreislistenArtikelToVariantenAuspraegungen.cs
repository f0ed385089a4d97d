/*
 * Gives MainEntityFactories one read-only property per entity factory, and each property builds
 * its factory the first time it is read. The new factory is kept in a field and handed back on
 * every later read. Every factory is constructed with the class's Adapter as it stands at that
 * first read, so factories reached through one MainEntityFactories instance normally share the
 * same adapter object. Reading one property never creates another, so a factory that is never read
 * is never constructed. This code assigns each field only while it is null and never clears it.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Factory to create DAOs for concrete entities
    /// </summary>
    public partial class MainEntityFactories
    {
        /// <summary>
        /// Gets an instance of PreislistenArtikelFactory
        /// </summary>
        public DataFactories.PreislistenArtikelFactory PreislistenArtikel
        {
            // The first read constructs the factory and stores it in _preislistenArtikelFactory.
            // Every later read returns that stored object, so a caller holding an earlier result
            // and a caller reading now work with one shared instance.
            get
            {
                // Only a null field triggers construction. Once the field is set, this getter
                // never replaces it, so any state the factory keeps lasts across reads for the
                // life of this object.
                if (_preislistenArtikelFactory == null)
                {
                    // Adapter is read here and passed in. If Adapter later refers to another
                    // object, this factory keeps what it was given, because the getter never
                    // rebuilds a factory that already exists.
                    _preislistenArtikelFactory = new DataFactories.PreislistenArtikelFactory(Adapter);
                }
                // The result is never null on a normal return: either the field was already set,
                // or it was just assigned from a constructor call, and in C# `new` never yields
                // null.
                return _preislistenArtikelFactory;
            }
        }

        /// <summary>
        /// Gets an instance of ProjekteFactory
        /// </summary>
        public DataFactories.ProjekteFactory Projekte
        {
            get
            {
                // If the ProjekteFactory constructor throws, the assignment below never runs and
                // the field stays null. The exception reaches the caller, and the next read of
                // Projekte tries construction again instead of returning a half-built object.
                if (_projekteFactory == null)
                {
                    _projekteFactory = new DataFactories.ProjekteFactory(Adapter);
                }
                // Returning the field rather than a local makes the first read and all later reads
                // yield the same reference. For example, two reads of Projekte compare equal with
                // ReferenceEquals.
                return _projekteFactory;
            }
        }

        /// <summary>
        /// Gets an instance of ProjekteMaterialplanungFactory
        /// </summary>
        public DataFactories.ProjekteMaterialplanungFactory ProjekteMaterialplanung
        {
            get
            {
                // This getter builds only ProjekteMaterialplanungFactory. Other properties of the
                // class are untouched, so their factories stay unbuilt until they are read
                // themselves.
                if (_projekteMaterialplanungFactory == null)
                {
                    _projekteMaterialplanungFactory = new DataFactories.ProjekteMaterialplanungFactory(Adapter);
                }
                return _projekteMaterialplanungFactory;
            }
        }

        /// <summary>
        /// Gets an instance of ProjekteMitarbeiterFactory
        /// </summary>
        public DataFactories.ProjekteMitarbeiterFactory ProjekteMitarbeiter
        {
            get
            {
                // The field is the only cache. If it were set back to null, the next read would
                // build a fresh ProjekteMitarbeiterFactory from whatever Adapter holds at that
                // time.
                if (_projekteMitarbeiterFactory == null)
                {
                    _projekteMitarbeiterFactory = new DataFactories.ProjekteMitarbeiterFactory(Adapter);
                }
                return _projekteMitarbeiterFactory;
            }
        }

        /// <summary>
        /// Gets an instance of ProjekteSchritteFactory
        /// </summary>
        public DataFactories.ProjekteSchritteFactory ProjekteSchritte
        {
            get
            {
                // On the first read the getter does whatever work the ProjekteSchritteFactory
                // constructor does. Later reads are just a null test and a return, so repeated
                // access in loops stays cheap.
                if (_projekteSchritteFactory == null)
                {
                    _projekteSchritteFactory = new DataFactories.ProjekteSchritteFactory(Adapter);
                }
                return _projekteSchritteFactory;
            }
        }

        /// <summary>
        /// Gets an instance of ProjekteSchritteMitarbeiterFactory
        /// </summary>
        public DataFactories.ProjekteSchritteMitarbeiterFactory ProjekteSchritteMitarbeiter
        {
            get
            {
                if (_projekteSchritteMitarbeiterFactory == null)
                {
                    // This factory receives the Adapter value current at its own first read. That
                    // is the same object the other factories received, unless Adapter changed
                    // between their first reads.
                    _projekteSchritteMitarbeiterFactory = new DataFactories.ProjekteSchritteMitarbeiterFactory(Adapter);
                }
                return _projekteSchritteMitarbeiterFactory;
            }
        }

        /// <summary>
        /// Gets an instance of ProjekteZeiterfassungFactory
        /// </summary>
        public DataFactories.ProjekteZeiterfassungFactory ProjekteZeiterfassung
        {
            get
            {
                // Trace: on the first read the field is null, a ProjekteZeiterfassungFactory is
                // built and stored, and that object is returned. On the second read the test fails
                // and the same object comes back with no new construction.
                if (_projekteZeiterfassungFactory == null)
                {
                    _projekteZeiterfassungFactory = new DataFactories.ProjekteZeiterfassungFactory(Adapter);
                }
                return _projekteZeiterfassungFactory;
            }
        }

        /// <summary>
        /// Gets an instance of ProvisionsgruppenFactory
        /// </summary>
        public DataFactories.ProvisionsgruppenFactory Provisionsgruppen
        {
            get
            {
                // Provisionsgruppen and Provisionssaetze are separate factories, each with its own
                // field and its own null test. Reading one leaves the other unbuilt.
                if (_provisionsgruppenFactory == null)
                {
                    _provisionsgruppenFactory = new DataFactories.ProvisionsgruppenFactory(Adapter);
                }
                return _provisionsgruppenFactory;
            }
        }

        /// <summary>
        /// Gets an instance of ProvisionssaetzeFactory
        /// </summary>
        public DataFactories.ProvisionssaetzeFactory Provisionssaetze
        {
            get
            {
                if (_provisionssaetzeFactory == null)
                {
                    // The constructor gets Adapter as its only argument, so everything this
                    // factory needs from its owner comes through that adapter.
                    _provisionssaetzeFactory = new DataFactories.ProvisionssaetzeFactory(Adapter);
                }
                return _provisionssaetzeFactory;
            }
        }

        /// <summary>
        /// Gets an instance of RabattlistenFactory
        /// </summary>
        public DataFactories.RabattlistenFactory Rabattlisten
        {
            get
            {
                // Only the null test decides whether to build. An existing RabattlistenFactory is
                // reused as it is, whatever state earlier callers left in it.
                if (_rabattlistenFactory == null)
                {
                    _rabattlistenFactory = new DataFactories.RabattlistenFactory(Adapter);
                }
                return _rabattlistenFactory;
            }
        }

        /// <summary>
        /// Gets an instance of RabattlistenArtikelFactory
        /// </summary>
        public DataFactories.RabattlistenArtikelFactory RabattlistenArtikel
        {
            get
            {
                if (_rabattlistenArtikelFactory == null)
                {
                    // This getter only builds the factory. Any DAO creation happens later, through
                    // the returned factory, and is not driven from here.
                    _rabattlistenArtikelFactory = new DataFactories.RabattlistenArtikelFactory(Adapter);
                }
                return _rabattlistenArtikelFactory;
            }
        }

        /// <summary>
        /// Gets an instance of RabattmatrixFactory
        /// </summary>
        public DataFactories.RabattmatrixFactory Rabattmatrix
        {
            get
            {
                if (_rabattmatrixFactory == null)
                {
                    // If the constructor throws, the exception passes straight to whoever read
                    // Rabattmatrix. Nothing here catches it, and the null field means a retry on
                    // the next read.
                    _rabattmatrixFactory = new DataFactories.RabattmatrixFactory(Adapter);
                }
                return _rabattmatrixFactory;
            }
        }

        /// <summary>
        /// Gets an instance of RahmenvertragFactory
        /// </summary>
        public DataFactories.RahmenvertragFactory Rahmenvertrag
        {
            get
            {
                // Rahmenvertrag, RahmenvertragPositionen and RahmenvertragPosVorgaenge each keep
                // their own cached factory. Building the first does not build the other two.
                if (_rahmenvertragFactory == null)
                {
                    _rahmenvertragFactory = new DataFactories.RahmenvertragFactory(Adapter);
                }
                return _rahmenvertragFactory;
            }
        }

        /// <summary>
        /// Gets an instance of RahmenvertragPositionenFactory
        /// </summary>
        public DataFactories.RahmenvertragPositionenFactory RahmenvertragPositionen
        {
            get
            {
                if (_rahmenvertragPositionenFactory == null)
                {
                    // The field is assigned before the return statement reads it, so the first
                    // caller already receives the stored instance rather than a separate copy.
                    _rahmenvertragPositionenFactory = new DataFactories.RahmenvertragPositionenFactory(Adapter);
                }
                return _rahmenvertragPositionenFactory;
            }
        }

        /// <summary>
        /// Gets an instance of RahmenvertragPosVorgaengeFactory
        /// </summary>
        public DataFactories.RahmenvertragPosVorgaengeFactory RahmenvertragPosVorgaenge
        {
            get
            {
                if (_rahmenvertragPosVorgaengeFactory == null)
                {
                    // Once this getter has built a factory, every caller of
                    // RahmenvertragPosVorgaenge gets that same factory until this
                    // MainEntityFactories object is gone.
                    _rahmenvertragPosVorgaengeFactory = new DataFactories.RahmenvertragPosVorgaengeFactory(Adapter);
                }
                return _rahmenvertragPosVorgaengeFactory;
            }
        }

        /// <summary>
        /// Gets an instance of ReportsFactory
        /// </summary>
        public DataFactories.ReportsFactory Reports
        {
            get
            {
                // A factory that is never read is never constructed, so an instance that uses only
                // a few of these properties creates only those few factories.
                if (_reportsFactory == null)
                {
                    _reportsFactory = new DataFactories.ReportsFactory(Adapter);
                }
                return _reportsFactory;
            }
        }

        /// <summary>
        /// Gets an instance of RessourcenFactory
        /// </summary>
        public DataFactories.RessourcenFactory Ressourcen
        {
            get
            {
                if (_ressourcenFactory == null)
                {
                    // Adapter is evaluated only on the first read of Ressourcen. Later reads do
                    // not touch Adapter at all.
                    _ressourcenFactory = new DataFactories.RessourcenFactory(Adapter);
                }
                return _ressourcenFactory;
            }
        }

        /// <summary>
        /// Gets an instance of SachkontenFactory
        /// </summary>
        public DataFactories.SachkontenFactory Sachkonten
        {
            get
            {
                // Sachkonten, Sachkontenarten and SachkontenJournale follow the same build-once
                // rule independently. Each is cached in its own field.
                if (_sachkontenFactory == null)
                {
                    _sachkontenFactory = new DataFactories.SachkontenFactory(Adapter);
                }
                return _sachkontenFactory;
            }
        }

        /// <summary>
        /// Gets an instance of SachkontenartenFactory
        /// </summary>
        public DataFactories.SachkontenartenFactory Sachkontenarten
        {
            get
            {
                if (_sachkontenartenFactory == null)
                {
                    // The stored reference is the one returned on later reads. A change to Adapter
                    // made after this line has run does not reach this factory.
                    _sachkontenartenFactory = new DataFactories.SachkontenartenFactory(Adapter);
                }
                return _sachkontenartenFactory;
            }
        }

        /// <summary>
        /// Gets an instance of SachkontenJournaleFactory
        /// </summary>
        public DataFactories.SachkontenJournaleFactory SachkontenJournale
        {
            get
            {
                if (_sachkontenJournaleFactory == null)
                {
                    // If an exception leaves this field null, the next read runs this line again.
                    // A factory that was never completed is never cached.
                    _sachkontenJournaleFactory = new DataFactories.SachkontenJournaleFactory(Adapter);
                }
                return _sachkontenJournaleFactory;
            }
        }

        /// <summary>
        /// Gets an instance of SammelmappenFactory
        /// </summary>
        public DataFactories.SammelmappenFactory Sammelmappen
        {
            get
            {
                // Reading Sammelmappen for the first time has a side effect: it fills the field.
                // Later reads have no side effects.
                if (_sammelmappenFactory == null)
                {
                    _sammelmappenFactory = new DataFactories.SammelmappenFactory(Adapter);
                }
                return _sammelmappenFactory;
            }
        }

        /// <summary>
        /// Gets an instance of SchwellenpreisListeFactory
        /// </summary>
        public DataFactories.SchwellenpreisListeFactory SchwellenpreisListe
        {
            get
            {
                if (_schwellenpreisListeFactory == null)
                {
                    // Construction uses only Adapter and needs no other state from this class, so
                    // the first read of SchwellenpreisListe can happen in any order relative to
                    // the other properties.
                    _schwellenpreisListeFactory = new DataFactories.SchwellenpreisListeFactory(Adapter);
                }
                return _schwellenpreisListeFactory;
            }
        }

        /// <summary>
        /// Gets an instance of SepaLsMandatFactory
        /// </summary>
        public DataFactories.SepaLsMandatFactory SepaLsMandat
        {
            get
            {
                // SepaLsMandat, SepaLsMandatVersion and SepaLsMandatVerwendung are three distinct
                // factories. Each has its own null test, so each is built at its own first read.
                if (_sepaLsMandatFactory == null)
                {
                    _sepaLsMandatFactory = new DataFactories.SepaLsMandatFactory(Adapter);
                }
                return _sepaLsMandatFactory;
            }
        }

        /// <summary>
        /// Gets an instance of SepaLsMandatVersionFactory
        /// </summary>
        public DataFactories.SepaLsMandatVersionFactory SepaLsMandatVersion
        {
            get
            {
                if (_sepaLsMandatVersionFactory == null)
                {
                    // As with the other getters, the factory built here is tied to the Adapter
                    // value read at this moment, not to later values.
                    _sepaLsMandatVersionFactory = new DataFactories.SepaLsMandatVersionFactory(Adapter);
                }
                return _sepaLsMandatVersionFactory;
            }
        }

        /// <summary>
        /// Gets an instance of SepaLsMandatVerwendungFactory
        /// </summary>
        public DataFactories.SepaLsMandatVerwendungFactory SepaLsMandatVerwendung
        {
            get
            {
                // Once the field is non-null this branch is skipped for good, because this code
                // never writes null back into the field.
                if (_sepaLsMandatVerwendungFactory == null)
                {
                    _sepaLsMandatVerwendungFactory = new DataFactories.SepaLsMandatVerwendungFactory(Adapter);
                }
                return _sepaLsMandatVerwendungFactory;
            }
        }

        /// <summary>
        /// Gets an instance of SepatexteFactory
        /// </summary>
        public DataFactories.SepatexteFactory Sepatexte
        {
            get
            {
                if (_sepatexteFactory == null)
                {
                    // Any caller state stored in the returned SepatexteFactory is visible to every
                    // other caller, since all of them receive this single instance.
                    _sepatexteFactory = new DataFactories.SepatexteFactory(Adapter);
                }
                return _sepatexteFactory;
            }
        }

        /// <summary>
        /// Gets an instance of SignaturProtokollFactory
        /// </summary>
        public DataFactories.SignaturProtokollFactory SignaturProtokoll
        {
            get
            {
                if (_signaturProtokollFactory == null)
                {
                    // The first read builds the factory; for example, read SignaturProtokoll twice
                    // and the constructor runs once, with both reads returning the same object.
                    _signaturProtokollFactory = new DataFactories.SignaturProtokollFactory(Adapter);
                }
                return _signaturProtokollFactory;
            }
        }

        /// <summary>
        /// Gets an instance of SMLClassAuspraegungenFactory
        /// </summary>
        public DataFactories.SMLClassAuspraegungenFactory SMLClassAuspraegungen
        {
            get
            {
                // The field name keeps the property name with its first letter lowered, so it
                // begins with a lowercase s. Keep that spelling in mind when searching for the
                // field.
                if (_sMLClassAuspraegungenFactory == null)
                {
                    _sMLClassAuspraegungenFactory = new DataFactories.SMLClassAuspraegungenFactory(Adapter);
                }
                return _sMLClassAuspraegungenFactory;
            }
        }

        /// <summary>
        /// Gets an instance of SMLKlassenFactory
        /// </summary>
        public DataFactories.SMLKlassenFactory SMLKlassen
        {
            get
            {
                if (_sMLKlassenFactory == null)
                {
                    // SMLKlassen is built independently of SMLKlassenMerkmale and
                    // SMLKlassenZuordnung. Reading this property leaves both of those fields as
                    // they were.
                    _sMLKlassenFactory = new DataFactories.SMLKlassenFactory(Adapter);
                }
                return _sMLKlassenFactory;
            }
        }

        /// <summary>
        /// Gets an instance of SMLKlassenMerkmaleFactory
        /// </summary>
        public DataFactories.SMLKlassenMerkmaleFactory SMLKlassenMerkmale
        {
            get
            {
                // A null field means this property has either never been read or its construction
                // failed. In both cases the factory is built on this read.
                if (_sMLKlassenMerkmaleFactory == null)
                {
                    _sMLKlassenMerkmaleFactory = new DataFactories.SMLKlassenMerkmaleFactory(Adapter);
                }
                return _sMLKlassenMerkmaleFactory;
            }
        }

        /// <summary>
        /// Gets an instance of SMLKlassenZuordnungFactory
        /// </summary>
        public DataFactories.SMLKlassenZuordnungFactory SMLKlassenZuordnung
        {
            get
            {
                if (_sMLKlassenZuordnungFactory == null)
                {
                    // Adapter is handed over unchanged; this getter makes no check on its value
                    // and passes whatever Adapter currently returns.
                    _sMLKlassenZuordnungFactory = new DataFactories.SMLKlassenZuordnungFactory(Adapter);
                }
                return _sMLKlassenZuordnungFactory;
            }
        }

        /// <summary>
        /// Gets an instance of SMLMerkmaleFactory
        /// </summary>
        public DataFactories.SMLMerkmaleFactory SMLMerkmale
        {
            get
            {
                // Later reads of SMLMerkmale skip construction entirely and return the object
                // stored at the first successful read.
                if (_sMLMerkmaleFactory == null)
                {
                    _sMLMerkmaleFactory = new DataFactories.SMLMerkmaleFactory(Adapter);
                }
                return _sMLMerkmaleFactory;
            }
        }

        /// <summary>
        /// Gets an instance of SMLMerkmaleAuspraegungenFactory
        /// </summary>
        public DataFactories.SMLMerkmaleAuspraegungenFactory SMLMerkmaleAuspraegungen
        {
            get
            {
                if (_sMLMerkmaleAuspraegungenFactory == null)
                {
                    // This factory gets the same Adapter argument as SMLMerkmale, but it is a
                    // separate object with a separate cache field.
                    _sMLMerkmaleAuspraegungenFactory = new DataFactories.SMLMerkmaleAuspraegungenFactory(Adapter);
                }
                return _sMLMerkmaleAuspraegungenFactory;
            }
        }

        /// <summary>
        /// Gets an instance of StaffelrabattartenFactory
        /// </summary>
        public DataFactories.StaffelrabattartenFactory Staffelrabattarten
        {
            get
            {
                // Staffelrabattarten, StaffelrabattartenGruppen and StaffelrabattDetails each
                // cache their own factory. Building one never creates or replaces the others.
                if (_staffelrabattartenFactory == null)
                {
                    _staffelrabattartenFactory = new DataFactories.StaffelrabattartenFactory(Adapter);
                }
                return _staffelrabattartenFactory;
            }
        }

        /// <summary>
        /// Gets an instance of StaffelrabattartenGruppenFactory
        /// </summary>
        public DataFactories.StaffelrabattartenGruppenFactory StaffelrabattartenGruppen
        {
            get
            {
                if (_staffelrabattartenGruppenFactory == null)
                {
                    // The assignment and the return together ensure the caller gets exactly the
                    // object now held in the field.
                    _staffelrabattartenGruppenFactory = new DataFactories.StaffelrabattartenGruppenFactory(Adapter);
                }
                return _staffelrabattartenGruppenFactory;
            }
        }

        /// <summary>
        /// Gets an instance of StaffelrabattDetailsFactory
        /// </summary>
        public DataFactories.StaffelrabattDetailsFactory StaffelrabattDetails
        {
            get
            {
                if (_staffelrabattDetailsFactory == null)
                {
                    // If the constructor fails, the field keeps its null and no partial
                    // StaffelrabattDetailsFactory is visible to later readers.
                    _staffelrabattDetailsFactory = new DataFactories.StaffelrabattDetailsFactory(Adapter);
                }
                return _staffelrabattDetailsFactory;
            }
        }

        /// <summary>
        /// Gets an instance of StapeldruckInfoFactory
        /// </summary>
        public DataFactories.StapeldruckInfoFactory StapeldruckInfo
        {
            get
            {
                // The work of the first read is deferred until StapeldruckInfo is actually used.
                // Code that never reads it never pays for this constructor.
                if (_stapeldruckInfoFactory == null)
                {
                    _stapeldruckInfoFactory = new DataFactories.StapeldruckInfoFactory(Adapter);
                }
                return _stapeldruckInfoFactory;
            }
        }

        /// <summary>
        /// Gets an instance of StatEKFactory
        /// </summary>
        public DataFactories.StatEKFactory StatEK
        {
            get
            {
                // StatEK and its related properties (StatEKArtikel, StatEKArtikelgruppen,
                // StatEKLieferanten, StatEKLieferantenGruppen) are separate factories. Each is
                // created at its own first read.
                if (_statEKFactory == null)
                {
                    _statEKFactory = new DataFactories.StatEKFactory(Adapter);
                }
                return _statEKFactory;
            }
        }

        /// <summary>
        /// Gets an instance of StatEKArtikelFactory
        /// </summary>
        public DataFactories.StatEKArtikelFactory StatEKArtikel
        {
            get
            {
                if (_statEKArtikelFactory == null)
                {
                    // Example trace: the first read of StatEKArtikel finds null, builds the
                    // factory from Adapter and stores it. A second read finds it set and returns
                    // it at once.
                    _statEKArtikelFactory = new DataFactories.StatEKArtikelFactory(Adapter);
                }
                return _statEKArtikelFactory;
            }
        }

        /// <summary>
        /// Gets an instance of StatEKArtikelgruppenFactory
        /// </summary>
        public DataFactories.StatEKArtikelgruppenFactory StatEKArtikelgruppen
        {
            get
            {
                // The null test is the only branch in this getter, so the result depends solely on
                // whether the factory was built before.
                if (_statEKArtikelgruppenFactory == null)
                {
                    _statEKArtikelgruppenFactory = new DataFactories.StatEKArtikelgruppenFactory(Adapter);
                }
                return _statEKArtikelgruppenFactory;
            }
        }

        /// <summary>
        /// Gets an instance of StatEKLieferantenFactory
        /// </summary>
        public DataFactories.StatEKLieferantenFactory StatEKLieferanten
        {
            get
            {
                if (_statEKLieferantenFactory == null)
                {
                    // Whatever Adapter refers to at this moment becomes the adapter of this
                    // factory for as long as this MainEntityFactories object keeps it.
                    _statEKLieferantenFactory = new DataFactories.StatEKLieferantenFactory(Adapter);
                }
                return _statEKLieferantenFactory;
            }
        }

        /// <summary>
        /// Gets an instance of StatEKLieferantenGruppenFactory
        /// </summary>
        public DataFactories.StatEKLieferantenGruppenFactory StatEKLieferantenGruppen
        {
            get
            {
                if (_statEKLieferantenGruppenFactory == null)
                {
                    // Returning the cached field means callers can keep the result or read the
                    // property again; both give the same instance.
                    _statEKLieferantenGruppenFactory = new DataFactories.StatEKLieferantenGruppenFactory(Adapter);
                }
                return _statEKLieferantenGruppenFactory;
            }
        }

        /// <summary>
        /// Gets an instance of StatLagerwertFactory
        /// </summary>
        public DataFactories.StatLagerwertFactory StatLagerwert
        {
            get
            {
                // StatLagerwert keeps its own cache. Reading the StatEK or StatVK properties has
                // no effect on it.
                if (_statLagerwertFactory == null)
                {
                    _statLagerwertFactory = new DataFactories.StatLagerwertFactory(Adapter);
                }
                return _statLagerwertFactory;
            }
        }

        /// <summary>
        /// Gets an instance of StatVKFactory
        /// </summary>
        public DataFactories.StatVKFactory StatVK
        {
            get
            {
                if (_statVKFactory == null)
                {
                    // StatVK and the StatVK-prefixed properties below it each build and keep a
                    // separate factory. Sharing a name prefix does not mean sharing an instance.
                    _statVKFactory = new DataFactories.StatVKFactory(Adapter);
                }
                return _statVKFactory;
            }
        }

        /// <summary>
        /// Gets an instance of StatVKArtikelFactory
        /// </summary>
        public DataFactories.StatVKArtikelFactory StatVKArtikel
        {
            get
            {
                // This branch runs again only if the field is null, which after a successful first
                // read does not happen through this code.
                if (_statVKArtikelFactory == null)
                {
                    _statVKArtikelFactory = new DataFactories.StatVKArtikelFactory(Adapter);
                }
                return _statVKArtikelFactory;
            }
        }

        /// <summary>
        /// Gets an instance of StatVKArtikelGruppenFactory
        /// </summary>
        public DataFactories.StatVKArtikelGruppenFactory StatVKArtikelGruppen
        {
            get
            {
                if (_statVKArtikelGruppenFactory == null)
                {
                    // As with the other getters, an exception from this constructor propagates to
                    // the caller and leaves the property ready to try again on the next read.
                    _statVKArtikelGruppenFactory = new DataFactories.StatVKArtikelGruppenFactory(Adapter);
                }
                return _statVKArtikelGruppenFactory;
            }
        }

        /// <summary>
        /// Gets an instance of StatVKKundenFactory
        /// </summary>
        public DataFactories.StatVKKundenFactory StatVKKunden
        {
            get
            {
                // The factory is created on demand, so the cost of constructing
                // StatVKKundenFactory falls on whichever caller reads StatVKKunden first.
                if (_statVKKundenFactory == null)
                {
                    _statVKKundenFactory = new DataFactories.StatVKKundenFactory(Adapter);
                }
                return _statVKKundenFactory;
            }
        }

        /// <summary>
        /// Gets an instance of StatVKKundenGruppenFactory
        /// </summary>
        public DataFactories.StatVKKundenGruppenFactory StatVKKundenGruppen
        {
            get
            {
                if (_statVKKundenGruppenFactory == null)
                {
                    // The adapter given here is whatever Adapter returns at first read. It is not
                    // read again for this factory.
                    _statVKKundenGruppenFactory = new DataFactories.StatVKKundenGruppenFactory(Adapter);
                }
                return _statVKKundenGruppenFactory;
            }
        }

        /// <summary>
        /// Gets an instance of StatVKVertreterFactory
        /// </summary>
        public DataFactories.StatVKVertreterFactory StatVKVertreter
        {
            get
            {
                if (_statVKVertreterFactory == null)
                {
                    // The stored object is reused for every later read of StatVKVertreter, so all
                    // of them share one factory.
                    _statVKVertreterFactory = new DataFactories.StatVKVertreterFactory(Adapter);
                }
                return _statVKVertreterFactory;
            }
        }

        /// <summary>
        /// Gets an instance of SteuerjournalFactory
        /// </summary>
        public DataFactories.SteuerjournalFactory Steuerjournal
        {
            get
            {
                // Steuerjournal, Steuerklassen, Steuermeldung and Steuertabelle are independent
                // caches. Each is created by its own getter at first read.
                if (_steuerjournalFactory == null)
                {
                    _steuerjournalFactory = new DataFactories.SteuerjournalFactory(Adapter);
                }
                return _steuerjournalFactory;
            }
        }

        /// <summary>
        /// Gets an instance of SteuerklassenFactory
        /// </summary>
        public DataFactories.SteuerklassenFactory Steuerklassen
        {
            get
            {
                if (_steuerklassenFactory == null)
                {
                    // The only input to construction is Adapter, so two MainEntityFactories
                    // objects with different adapters build different SteuerklassenFactory
                    // instances.
                    _steuerklassenFactory = new DataFactories.SteuerklassenFactory(Adapter);
                }
                return _steuerklassenFactory;
            }
        }

        /// <summary>
        /// Gets an instance of SteuermeldungFactory
        /// </summary>
        public DataFactories.SteuermeldungFactory Steuermeldung
        {
            get
            {
                // The null test makes the first read the only one that constructs. For example,
                // three reads of Steuermeldung run the constructor once and return one object
                // three times.
                if (_steuermeldungFactory == null)
                {
                    _steuermeldungFactory = new DataFactories.SteuermeldungFactory(Adapter);
                }
                return _steuermeldungFactory;
            }
        }

        /// <summary>
        /// Gets an instance of SteuertabelleFactory
        /// </summary>
        public DataFactories.SteuertabelleFactory Steuertabelle
        {
            get
            {
                if (_steuertabelleFactory == null)
                {
                    // Assigning before returning guarantees that a second read, even one made
                    // right after the first, finds the factory already stored.
                    _steuertabelleFactory = new DataFactories.SteuertabelleFactory(Adapter);
                }
                return _steuertabelleFactory;
            }
        }

        /// <summary>
        /// Gets an instance of SuchbaumFactory
        /// </summary>
        public DataFactories.SuchbaumFactory Suchbaum
        {
            get
            {
                // This property builds its factory lazily like the others, so having Suchbaum on
                // the class costs nothing until it is read.
                if (_suchbaumFactory == null)
                {
                    _suchbaumFactory = new DataFactories.SuchbaumFactory(Adapter);
                }
                return _suchbaumFactory;
            }
        }

        /// <summary>
        /// Gets an instance of SyncInfoErrorFactory
        /// </summary>
        public DataFactories.SyncInfoErrorFactory SyncInfoError
        {
            get
            {
                if (_syncInfoErrorFactory == null)
                {
                    // SyncInfoError, SyncInfoRecord and SyncInfoResource each hold a separate
                    // factory. Reading one leaves the other two fields unchanged.
                    _syncInfoErrorFactory = new DataFactories.SyncInfoErrorFactory(Adapter);
                }
                return _syncInfoErrorFactory;
            }
        }

        /// <summary>
        /// Gets an instance of SyncInfoRecordFactory
        /// </summary>
        public DataFactories.SyncInfoRecordFactory SyncInfoRecord
        {
            get
            {
                // A null field here has the same meaning as in the other getters: the property has
                // never been read, or its construction threw.
                if (_syncInfoRecordFactory == null)
                {
                    _syncInfoRecordFactory = new DataFactories.SyncInfoRecordFactory(Adapter);
                }
                return _syncInfoRecordFactory;
            }
        }

        /// <summary>
        /// Gets an instance of SyncInfoResourceFactory
        /// </summary>
        public DataFactories.SyncInfoResourceFactory SyncInfoResource
        {
            get
            {
                if (_syncInfoResourceFactory == null)
                {
                    // The factory is bound to the Adapter value read at this moment. Later reads
                    // do not consult Adapter for this property.
                    _syncInfoResourceFactory = new DataFactories.SyncInfoResourceFactory(Adapter);
                }
                return _syncInfoResourceFactory;
            }
        }

        /// <summary>
        /// Gets an instance of TanFactory
        /// </summary>
        public DataFactories.TanFactory Tan
        {
            get
            {
                // Because construction runs only when the field is null, repeated reads of Tan
                // return one object and never call TanFactory's constructor again.
                if (_tanFactory == null)
                {
                    _tanFactory = new DataFactories.TanFactory(Adapter);
                }
                return _tanFactory;
            }
        }

        /// <summary>
        /// Gets an instance of TextbausteineFactory
        /// </summary>
        public DataFactories.TextbausteineFactory Textbausteine
        {
            get
            {
                // Textbausteine, TextbausteineBelegarten and TextbausteinePlatzhalter are distinct
                // factories with distinct fields. Each is built on its own first read.
                if (_textbausteineFactory == null)
                {
                    _textbausteineFactory = new DataFactories.TextbausteineFactory(Adapter);
                }
                return _textbausteineFactory;
            }
        }

        /// <summary>
        /// Gets an instance of TextbausteineBelegartenFactory
        /// </summary>
        public DataFactories.TextbausteineBelegartenFactory TextbausteineBelegarten
        {
            get
            {
                if (_textbausteineBelegartenFactory == null)
                {
                    // If this constructor throws, the failure reaches the caller and nothing is
                    // cached, so the next read repeats the attempt.
                    _textbausteineBelegartenFactory = new DataFactories.TextbausteineBelegartenFactory(Adapter);
                }
                return _textbausteineBelegartenFactory;
            }
        }

        /// <summary>
        /// Gets an instance of TextbausteinePlatzhalterFactory
        /// </summary>
        public DataFactories.TextbausteinePlatzhalterFactory TextbausteinePlatzhalter
        {
            get
            {
                if (_textbausteinePlatzhalterFactory == null)
                {
                    // This line runs at most once per successful construction, since the null test
                    // above shuts the branch once the field is set.
                    _textbausteinePlatzhalterFactory = new DataFactories.TextbausteinePlatzhalterFactory(Adapter);
                }
                return _textbausteinePlatzhalterFactory;
            }
        }

        /// <summary>
        /// Gets an instance of TransferProtokollFactory
        /// </summary>
        public DataFactories.TransferProtokollFactory TransferProtokoll
        {
            get
            {
                // TransferProtokoll is cached independently of the TransferXML properties below
                // it. Reading it builds only TransferProtokollFactory.
                if (_transferProtokollFactory == null)
                {
                    _transferProtokollFactory = new DataFactories.TransferProtokollFactory(Adapter);
                }
                return _transferProtokollFactory;
            }
        }

        /// <summary>
        /// Gets an instance of TransferXMLFactory
        /// </summary>
        public DataFactories.TransferXMLFactory TransferXML
        {
            get
            {
                if (_transferXMLFactory == null)
                {
                    // TransferXML, TransferXMLMengeneinheiten, TransferXMLSchema and
                    // TransferXMLStreams each keep their own factory, all constructed from
                    // Adapter.
                    _transferXMLFactory = new DataFactories.TransferXMLFactory(Adapter);
                }
                return _transferXMLFactory;
            }
        }

        /// <summary>
        /// Gets an instance of TransferXMLMengeneinheitenFactory
        /// </summary>
        public DataFactories.TransferXMLMengeneinheitenFactory TransferXMLMengeneinheiten
        {
            get
            {
                if (_transferXMLMengeneinheitenFactory == null)
                {
                    // The first read stores this factory; from then on every read of
                    // TransferXMLMengeneinheiten returns that stored reference.
                    _transferXMLMengeneinheitenFactory = new DataFactories.TransferXMLMengeneinheitenFactory(Adapter);
                }
                return _transferXMLMengeneinheitenFactory;
            }
        }

        /// <summary>
        /// Gets an instance of TransferXMLSchemaFactory
        /// </summary>
        public DataFactories.TransferXMLSchemaFactory TransferXMLSchema
        {
            get
            {
                // Only the very first successful read pays for construction. Every later read is a
                // null test plus a return of the field.
                if (_transferXMLSchemaFactory == null)
                {
                    _transferXMLSchemaFactory = new DataFactories.TransferXMLSchemaFactory(Adapter);
                }
                return _transferXMLSchemaFactory;
            }
        }

        /// <summary>
        /// Gets an instance of TransferXMLStreamsFactory
        /// </summary>
        public DataFactories.TransferXMLStreamsFactory TransferXMLStreams
        {
            get
            {
                if (_transferXMLStreamsFactory == null)
                {
                    _transferXMLStreamsFactory = new DataFactories.TransferXMLStreamsFactory(Adapter);
                }
                // Returning the field ensures all callers share one TransferXMLStreamsFactory, so
                // any state it holds is seen by every caller.
                return _transferXMLStreamsFactory;
            }
        }

        /// <summary>
        /// Gets an instance of UmlageGemeinkostenFactory
        /// </summary>
        public DataFactories.UmlageGemeinkostenFactory UmlageGemeinkosten
        {
            get
            {
                // The Umlage-prefixed properties from here on each build their own factory
                // independently. Reading UmlageGemeinkosten creates none of the others.
                if (_umlageGemeinkostenFactory == null)
                {
                    _umlageGemeinkostenFactory = new DataFactories.UmlageGemeinkostenFactory(Adapter);
                }
                return _umlageGemeinkostenFactory;
            }
        }

        /// <summary>
        /// Gets an instance of UmlagePeriodenanteilFactory
        /// </summary>
        public DataFactories.UmlagePeriodenanteilFactory UmlagePeriodenanteil
        {
            get
            {
                if (_umlagePeriodenanteilFactory == null)
                {
                    // Adapter is passed at construction and never again. A changed Adapter affects
                    // only factories whose first read comes after the change.
                    _umlagePeriodenanteilFactory = new DataFactories.UmlagePeriodenanteilFactory(Adapter);
                }
                return _umlagePeriodenanteilFactory;
            }
        }

        /// <summary>
        /// Gets an instance of UmlagePlanFactory
        /// </summary>
        public DataFactories.UmlagePlanFactory UmlagePlan
        {
            get
            {
                // A null field leads to construction; a non-null field is returned as it stands,
                // without any further check.
                if (_umlagePlanFactory == null)
                {
                    _umlagePlanFactory = new DataFactories.UmlagePlanFactory(Adapter);
                }
                return _umlagePlanFactory;
            }
        }

        /// <summary>
        /// Gets an instance of UmlageProtokollFactory
        /// </summary>
        public DataFactories.UmlageProtokollFactory UmlageProtokoll
        {
            get
            {
                if (_umlageProtokollFactory == null)
                {
                    // UmlageProtokoll and UmlageProtokollDetail are separate factories, so reading
                    // one never creates the other.
                    _umlageProtokollFactory = new DataFactories.UmlageProtokollFactory(Adapter);
                }
                return _umlageProtokollFactory;
            }
        }

        /// <summary>
        /// Gets an instance of UmlageProtokollDetailFactory
        /// </summary>
        public DataFactories.UmlageProtokollDetailFactory UmlageProtokollDetail
        {
            get
            {
                // If the constructor throws, the field is still null afterwards and the next read
                // of UmlageProtokollDetail tries again.
                if (_umlageProtokollDetailFactory == null)
                {
                    _umlageProtokollDetailFactory = new DataFactories.UmlageProtokollDetailFactory(Adapter);
                }
                return _umlageProtokollDetailFactory;
            }
        }

        /// <summary>
        /// Gets an instance of UmlageSchluesselFactory
        /// </summary>
        public DataFactories.UmlageSchluesselFactory UmlageSchluessel
        {
            get
            {
                // Example trace: with the field null, the first read builds
                // UmlageSchluesselFactory and stores it. Every later read sees the stored object
                // and returns it unchanged.
                if (_umlageSchluesselFactory == null)
                {
                    _umlageSchluesselFactory = new DataFactories.UmlageSchluesselFactory(Adapter);
                }
                return _umlageSchluesselFactory;
            }
        }

        /// <summary>
        /// Gets an instance of UmlageSchrittFactory
        /// </summary>
        public DataFactories.UmlageSchrittFactory UmlageSchritt
        {
            get
            {
                if (_umlageSchrittFactory == null)
                {
                    // The factory built here is the only UmlageSchrittFactory this object hands
                    // out, for as long as the field is not reset.
                    _umlageSchrittFactory = new DataFactories.UmlageSchrittFactory(Adapter);
                }
                return _umlageSchrittFactory;
            }
        }

        /// <summary>
        /// Gets an instance of UmlageZielkostenFactory
        /// </summary>
        public DataFactories.UmlageZielkostenFactory UmlageZielkosten
        {
            get
            {
                // The result never depends on the order in which other properties were read; only
                // this field's own null test decides.
                if (_umlageZielkostenFactory == null)
                {
                    _umlageZielkostenFactory = new DataFactories.UmlageZielkostenFactory(Adapter);
                }
                return _umlageZielkostenFactory;
            }
        }

        /// <summary>
        /// Gets an instance of VariantenFactory
        /// </summary>
        public DataFactories.VariantenFactory Varianten
        {
            get
            {
                // Varianten, VariantenAnzeigeTexte and VariantenAuspraegungen each keep their own
                // cached factory. Building one leaves the others unbuilt.
                if (_variantenFactory == null)
                {
                    _variantenFactory = new DataFactories.VariantenFactory(Adapter);
                }
                return _variantenFactory;
            }
        }

        /// <summary>
        /// Gets an instance of VariantenAnzeigeTexteFactory
        /// </summary>
        public DataFactories.VariantenAnzeigeTexteFactory VariantenAnzeigeTexte
        {
            get
            {
                if (_variantenAnzeigeTexteFactory == null)
                {
                    // Adapter is read here at first access and handed to the constructor. The
                    // stored factory then keeps using what it was given.
                    _variantenAnzeigeTexteFactory = new DataFactories.VariantenAnzeigeTexteFactory(Adapter);
                }
                return _variantenAnzeigeTexteFactory;
            }
        }

        /// <summary>
        /// Gets an instance of VariantenAuspraegungenFactory
        /// </summary>
        public DataFactories.VariantenAuspraegungenFactory VariantenAuspraegungen
        {
            get
            {
                // As with every getter in this class, construction happens only while the field is
                // null, so later reads of VariantenAuspraegungen return the same instance.
                if (_variantenAuspraegungenFactory == null)
                {
                    _variantenAuspraegungenFactory = new DataFactories.VariantenAuspraegungenFactory(Adapter);
                }
                // The returned reference is never null after a normal return, because it is either
                // the existing cached factory or one just created with `new`.
                return _variantenAuspraegungenFactory;
            }
        }
    }
}
