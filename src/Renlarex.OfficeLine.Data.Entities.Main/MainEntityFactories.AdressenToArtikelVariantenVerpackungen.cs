/*
 * Hands out one factory object per entity type, each built around the adapter this provider was
 * constructed with. The constructor only passes the adapter to the EntityAdapterProvider base, and
 * no factory exists until its property is first read. Every property getter follows the same path:
 * it tests its own backing field for null, constructs the factory with the current Adapter if
 * needed, stores it and returns the stored object. Later reads of the same property on the same
 * provider return that identical instance, so state kept inside a factory persists between calls.
 * The properties can be read in any order.
 */
using Renlarex.OfficeLine.Data.Entities.Main.DataFactories;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Factory class, to provide easy control of the EntityFactory classes stored in this assembly.<br/><br/>
	/// </summary>
	public partial class MainEntityFactories : EntityAdapterProvider
	{

		/// <summary>
		/// Creating a provider does no per-factory work, so a provider whose properties are never
		/// read never constructs a factory. The adapter given here reaches the factories only
		/// through the inherited Adapter member.
		/// </summary>
		public MainEntityFactories(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// The first read creates an AdressenFactory and later reads reuse it. For example, reading
		/// Adressen twice gives two references to one object, and the AdressenFactory constructor
		/// runs once. The return type carries the DataFactories prefix while the constructor call
		/// relies on the using directive; both name the same type.
		/// </summary>
		public DataFactories.AdressenFactory Adressen
		{
			get
			{
				// A null field is the only sign that this factory has not been built yet. Without
				// this test every read would build a fresh factory, losing whatever state the
				// previous one held.
				if (_adressenFactory == null)
				{
					// Adapter is read at this moment, not when the provider is constructed, and
					// the factory keeps whatever it received here, because later reads skip this
					// line. If the constructor throws, the assignment never happens, the field
					// stays null and the next read of Adressen tries again.
					_adressenFactory = new AdressenFactory(Adapter);
				}

				// Callers that hold the returned object share it with every other caller of this
				// property on the same provider.
				return _adressenFactory;
			}
		}

		/// <summary>
		/// Each property has its own backing field, so reading this one neither creates nor touches
		/// the Adressen factory above.
		/// </summary>
		public DataFactories.AdressenBelegartenEMailZuordnungFactory AdressenBelegartenEMailZuordnung
		{
			get
			{
				if (_adressenBelegartenEMailZuordnungFactory == null)
				{
					// This factory and the Adressen factory both receive their adapter from the
					// same inherited Adapter member, read at their respective first accesses.
					_adressenBelegartenEMailZuordnungFactory = new AdressenBelegartenEMailZuordnungFactory(Adapter);
				}

				return _adressenBelegartenEMailZuordnungFactory;
			}
		}

		public DataFactories.AdressenBelegartenKommunikationFactory AdressenBelegartenKommunikation
		{
			get
			{
				if (_adressenBelegartenKommunikationFactory == null)
				{
					// Built only when AdressenBelegartenKommunikation itself is read; reading the
					// neighbouring properties leaves this field null.
					_adressenBelegartenKommunikationFactory = new AdressenBelegartenKommunikationFactory(Adapter);
				}

				return _adressenBelegartenKommunikationFactory;
			}
		}

		public DataFactories.AdressenformateFactory Adressenformate
		{
			get
			{
				// Once the first read has stored the factory here, this branch is skipped on every
				// later read of Adressenformate.
				if (_adressenformateFactory == null)
				{
					_adressenformateFactory = new AdressenformateFactory(Adapter);
				}

				return _adressenformateFactory;
			}
		}

		/// <summary>
		/// This getter has no path that returns a second AdressenTelefon factory: after the first
		/// read, only the stored instance is ever returned.
		/// </summary>
		public DataFactories.AdressenTelefonFactory AdressenTelefon
		{
			get
			{
				if (_adressenTelefonFactory == null)
				{
					_adressenTelefonFactory = new AdressenTelefonFactory(Adapter);
				}

				return _adressenTelefonFactory;
			}
		}

		public DataFactories.AdressenverweiseFactory Adressenverweise
		{
			get
			{
				// The field serves both as the cache and as the creation flag, so anything that
				// sets it back to null causes a rebuild with the Adapter current at that next
				// read.
				if (_adressenverweiseFactory == null)
				{
					_adressenverweiseFactory = new AdressenverweiseFactory(Adapter);
				}

				return _adressenverweiseFactory;
			}
		}

		/// <summary>
		/// The AfAMethoden and AfAMethodenSub factories are stored in separate fields, and either
		/// can exist without the other.
		/// </summary>
		public DataFactories.AfAMethodenFactory AfAMethoden
		{
			get
			{
				if (_afAMethodenFactory == null)
				{
					_afAMethodenFactory = new AfAMethodenFactory(Adapter);
				}

				return _afAMethodenFactory;
			}
		}

		public DataFactories.AfAMethodenSubFactory AfAMethodenSub
		{
			get
			{
				if (_afAMethodenSubFactory == null)
				{
					// A throwing constructor leaves _afAMethodenSubFactory null, so the exception
					// surfaces again on each read until construction succeeds.
					_afAMethodenSubFactory = new AfAMethodenSubFactory(Adapter);
				}

				return _afAMethodenSubFactory;
			}
		}

		/// <summary>
		/// Reading AkzHauptsatz never builds the AkzNebensatz factory that follows; each is created
		/// on its own first read.
		/// </summary>
		public DataFactories.AkzHauptsatzFactory AkzHauptsatz
		{
			get
			{
				if (_akzHauptsatzFactory == null)
				{
					_akzHauptsatzFactory = new AkzHauptsatzFactory(Adapter);
				}

				return _akzHauptsatzFactory;
			}
		}

		public DataFactories.AkzNebensatzFactory AkzNebensatz
		{
			get
			{
				if (_akzNebensatzFactory == null)
				{
					_akzNebensatzFactory = new AkzNebensatzFactory(Adapter);
				}

				return _akzNebensatzFactory;
			}
		}

		/// <summary>
		/// The Anlagen factory and each Anlagen-prefixed factory after it are cached separately, so
		/// using Anlagen alone constructs exactly one of them.
		/// </summary>
		public DataFactories.AnlagenFactory Anlagen
		{
			get
			{
				if (_anlagenFactory == null)
				{
					_anlagenFactory = new AnlagenFactory(Adapter);
				}

				return _anlagenFactory;
			}
		}

		public DataFactories.AnlagenAfADatenFactory AnlagenAfADaten
		{
			get
			{
				if (_anlagenAfADatenFactory == null)
				{
					// Built on demand from Adapter like the rest; until AnlagenAfADaten is read
					// this costs nothing.
					_anlagenAfADatenFactory = new AnlagenAfADatenFactory(Adapter);
				}

				return _anlagenAfADatenFactory;
			}
		}

		public DataFactories.AnlagenKostenstellenFactory AnlagenKostenstellen
		{
			get
			{
				if (_anlagenKostenstellenFactory == null)
				{
					_anlagenKostenstellenFactory = new AnlagenKostenstellenFactory(Adapter);
				}

				return _anlagenKostenstellenFactory;
			}
		}

		public DataFactories.AnlagenPreisindexFactory AnlagenPreisindex
		{
			get
			{
				if (_anlagenPreisindexFactory == null)
				{
					// After the first read, AnlagenPreisindex returns the stored object without
					// calling the constructor again.
					_anlagenPreisindexFactory = new AnlagenPreisindexFactory(Adapter);
				}

				return _anlagenPreisindexFactory;
			}
		}

		public DataFactories.AnlagenTermineFactory AnlagenTermine
		{
			get
			{
				if (_anlagenTermineFactory == null)
				{
					_anlagenTermineFactory = new AnlagenTermineFactory(Adapter);
				}

				return _anlagenTermineFactory;
			}
		}

		/// <summary>
		/// Ansprechpartner and AnsprechpartnerZuordnung each keep their own instance; neither
		/// getter reads the other's field.
		/// </summary>
		public DataFactories.AnsprechpartnerFactory Ansprechpartner
		{
			get
			{
				if (_ansprechpartnerFactory == null)
				{
					_ansprechpartnerFactory = new AnsprechpartnerFactory(Adapter);
				}

				return _ansprechpartnerFactory;
			}
		}

		public DataFactories.AnsprechpartnerZuordnungFactory AnsprechpartnerZuordnung
		{
			get
			{
				if (_ansprechpartnerZuordnungFactory == null)
				{
					_ansprechpartnerZuordnungFactory = new AnsprechpartnerZuordnungFactory(Adapter);
				}

				return _ansprechpartnerZuordnungFactory;
			}
		}

		/// <summary>
		/// From ArchivEKBelege through ArchivEKZuschlaege, each property caches its own factory,
		/// and none is shared between two properties.
		/// </summary>
		public DataFactories.ArchivEKBelegeFactory ArchivEKBelege
		{
			get
			{
				if (_archivEKBelegeFactory == null)
				{
					_archivEKBelegeFactory = new ArchivEKBelegeFactory(Adapter);
				}

				return _archivEKBelegeFactory;
			}
		}

		public DataFactories.ArchivEKPosFactory ArchivEKPos
		{
			get
			{
				if (_archivEKPosFactory == null)
				{
					_archivEKPosFactory = new ArchivEKPosFactory(Adapter);
				}

				return _archivEKPosFactory;
			}
		}

		public DataFactories.ArchivEKPosBedarfVerursacherFactory ArchivEKPosBedarfVerursacher
		{
			get
			{
				if (_archivEKPosBedarfVerursacherFactory == null)
				{
					// Only this getter assigns _archivEKPosBedarfVerursacherFactory, and only
					// while it is still null.
					_archivEKPosBedarfVerursacherFactory = new ArchivEKPosBedarfVerursacherFactory(Adapter);
				}

				return _archivEKPosBedarfVerursacherFactory;
			}
		}

		public DataFactories.ArchivEKPosChargenFactory ArchivEKPosChargen
		{
			get
			{
				if (_archivEKPosChargenFactory == null)
				{
					_archivEKPosChargenFactory = new ArchivEKPosChargenFactory(Adapter);
				}

				return _archivEKPosChargenFactory;
			}
		}

		public DataFactories.ArchivEKPosLagerFactory ArchivEKPosLager
		{
			get
			{
				if (_archivEKPosLagerFactory == null)
				{
					_archivEKPosLagerFactory = new ArchivEKPosLagerFactory(Adapter);
				}

				return _archivEKPosLagerFactory;
			}
		}

		public DataFactories.ArchivEKPosSerienNrFactory ArchivEKPosSerienNr
		{
			get
			{
				// A second read of ArchivEKPosSerienNr returns the same reference as the first;
				// construction happens at most once while the field keeps its value.
				if (_archivEKPosSerienNrFactory == null)
				{
					_archivEKPosSerienNrFactory = new ArchivEKPosSerienNrFactory(Adapter);
				}

				return _archivEKPosSerienNrFactory;
			}
		}

		public DataFactories.ArchivEKStaffelrabatteFactory ArchivEKStaffelrabatte
		{
			get
			{
				if (_archivEKStaffelrabatteFactory == null)
				{
					_archivEKStaffelrabatteFactory = new ArchivEKStaffelrabatteFactory(Adapter);
				}

				return _archivEKStaffelrabatteFactory;
			}
		}

		public DataFactories.ArchivEKSteuernFactory ArchivEKSteuern
		{
			get
			{
				if (_archivEKSteuernFactory == null)
				{
					_archivEKSteuernFactory = new ArchivEKSteuernFactory(Adapter);
				}

				return _archivEKSteuernFactory;
			}
		}

		public DataFactories.ArchivEKZKDFactory ArchivEKZKD
		{
			get
			{
				// The ArchivEKZKD factory receives the Adapter current at its first read, which
				// can differ from what other factories received if Adapter changed in between.
				if (_archivEKZKDFactory == null)
				{
					_archivEKZKDFactory = new ArchivEKZKDFactory(Adapter);
				}

				return _archivEKZKDFactory;
			}
		}

		public DataFactories.ArchivEKZuschlaegeFactory ArchivEKZuschlaege
		{
			get
			{
				if (_archivEKZuschlaegeFactory == null)
				{
					_archivEKZuschlaegeFactory = new ArchivEKZuschlaegeFactory(Adapter);
				}

				return _archivEKZuschlaegeFactory;
			}
		}

		public DataFactories.ArchivPicklistenFactory ArchivPicklisten
		{
			get
			{
				// The ArchivPicklisten properties follow the same scheme, each with an independent
				// cache.
				if (_archivPicklistenFactory == null)
				{
					_archivPicklistenFactory = new ArchivPicklistenFactory(Adapter);
				}

				return _archivPicklistenFactory;
			}
		}

		public DataFactories.ArchivPicklistenPosFactory ArchivPicklistenPos
		{
			get
			{
				if (_archivPicklistenPosFactory == null)
				{
					_archivPicklistenPosFactory = new ArchivPicklistenPosFactory(Adapter);
				}

				return _archivPicklistenPosFactory;
			}
		}

		public DataFactories.ArchivPicklistenPosChargenFactory ArchivPicklistenPosChargen
		{
			get
			{
				if (_archivPicklistenPosChargenFactory == null)
				{
					_archivPicklistenPosChargenFactory = new ArchivPicklistenPosChargenFactory(Adapter);
				}

				return _archivPicklistenPosChargenFactory;
			}
		}

		public DataFactories.ArchivPicklistenPosFLifoFactory ArchivPicklistenPosFLifo
		{
			get
			{
				if (_archivPicklistenPosFLifoFactory == null)
				{
					// The test on _archivPicklistenPosFLifoFactory keeps the
					// ArchivPicklistenPosFLifo factory from being rebuilt on repeated reads.
					_archivPicklistenPosFLifoFactory = new ArchivPicklistenPosFLifoFactory(Adapter);
				}

				return _archivPicklistenPosFLifoFactory;
			}
		}

		public DataFactories.ArchivPicklistenPosSerienNrFactory ArchivPicklistenPosSerienNr
		{
			get
			{
				if (_archivPicklistenPosSerienNrFactory == null)
				{
					_archivPicklistenPosSerienNrFactory = new ArchivPicklistenPosSerienNrFactory(Adapter);
				}

				return _archivPicklistenPosSerienNrFactory;
			}
		}

		/// <summary>
		/// From ArchivPJBelege through ArchivPJZuschlaege, each property likewise builds its
		/// factory on first read and returns the stored one afterwards.
		/// </summary>
		public DataFactories.ArchivPJBelegeFactory ArchivPJBelege
		{
			get
			{
				if (_archivPJBelegeFactory == null)
				{
					_archivPJBelegeFactory = new ArchivPJBelegeFactory(Adapter);
				}

				return _archivPJBelegeFactory;
			}
		}

		public DataFactories.ArchivPJBelegeInfoFactory ArchivPJBelegeInfo
		{
			get
			{
				if (_archivPJBelegeInfoFactory == null)
				{
					_archivPJBelegeInfoFactory = new ArchivPJBelegeInfoFactory(Adapter);
				}

				return _archivPJBelegeInfoFactory;
			}
		}

		public DataFactories.ArchivPJPosFactory ArchivPJPos
		{
			get
			{
				if (_archivPJPosFactory == null)
				{
					_archivPJPosFactory = new ArchivPJPosFactory(Adapter);
				}

				return _archivPJPosFactory;
			}
		}

		public DataFactories.ArchivPJPosChargenFactory ArchivPJPosChargen
		{
			get
			{
				if (_archivPJPosChargenFactory == null)
				{
					// Reading ArchivPJPosChargen does not create the ArchivPJPos factory; each of
					// the two is constructed only by its own getter.
					_archivPJPosChargenFactory = new ArchivPJPosChargenFactory(Adapter);
				}

				return _archivPJPosChargenFactory;
			}
		}

		public DataFactories.ArchivPJPosLagerFactory ArchivPJPosLager
		{
			get
			{
				if (_archivPJPosLagerFactory == null)
				{
					_archivPJPosLagerFactory = new ArchivPJPosLagerFactory(Adapter);
				}

				return _archivPJPosLagerFactory;
			}
		}

		public DataFactories.ArchivPJPosSerienNrFactory ArchivPJPosSerienNr
		{
			get
			{
				if (_archivPJPosSerienNrFactory == null)
				{
					_archivPJPosSerienNrFactory = new ArchivPJPosSerienNrFactory(Adapter);
				}

				return _archivPJPosSerienNrFactory;
			}
		}

		public DataFactories.ArchivPJRechnungenFactory ArchivPJRechnungen
		{
			get
			{
				if (_archivPJRechnungenFactory == null)
				{
					// The ArchivPJRechnungen factory is distinct from the ArchivPJRechnungenSteuer
					// one below, even though both are built from the same Adapter member.
					_archivPJRechnungenFactory = new ArchivPJRechnungenFactory(Adapter);
				}

				return _archivPJRechnungenFactory;
			}
		}

		public DataFactories.ArchivPJRechnungenSteuerFactory ArchivPJRechnungenSteuer
		{
			get
			{
				if (_archivPJRechnungenSteuerFactory == null)
				{
					_archivPJRechnungenSteuerFactory = new ArchivPJRechnungenSteuerFactory(Adapter);
				}

				return _archivPJRechnungenSteuerFactory;
			}
		}

		public DataFactories.ArchivPJSteuernFactory ArchivPJSteuern
		{
			get
			{
				if (_archivPJSteuernFactory == null)
				{
					_archivPJSteuernFactory = new ArchivPJSteuernFactory(Adapter);
				}

				return _archivPJSteuernFactory;
			}
		}

		public DataFactories.ArchivPJStuecklistenFactory ArchivPJStuecklisten
		{
			get
			{
				if (_archivPJStuecklistenFactory == null)
				{
					_archivPJStuecklistenFactory = new ArchivPJStuecklistenFactory(Adapter);
				}

				// Returns the cached ArchivPJStuecklisten factory; callers must expect any state
				// it holds to be shared.
				return _archivPJStuecklistenFactory;
			}
		}

		public DataFactories.ArchivPJZuschlaegeFactory ArchivPJZuschlaege
		{
			get
			{
				if (_archivPJZuschlaegeFactory == null)
				{
					_archivPJZuschlaegeFactory = new ArchivPJZuschlaegeFactory(Adapter);
				}

				return _archivPJZuschlaegeFactory;
			}
		}

		/// <summary>
		/// From ArchivVKBelege through ArchivVKZuschlaege, the properties again each own one lazily
		/// created factory.
		/// </summary>
		public DataFactories.ArchivVKBelegeFactory ArchivVKBelege
		{
			get
			{
				if (_archivVKBelegeFactory == null)
				{
					_archivVKBelegeFactory = new ArchivVKBelegeFactory(Adapter);
				}

				return _archivVKBelegeFactory;
			}
		}

		public DataFactories.ArchivVKPosFactory ArchivVKPos
		{
			get
			{
				if (_archivVKPosFactory == null)
				{
					_archivVKPosFactory = new ArchivVKPosFactory(Adapter);
				}

				return _archivVKPosFactory;
			}
		}

		public DataFactories.ArchivVKPosChargenFactory ArchivVKPosChargen
		{
			get
			{
				if (_archivVKPosChargenFactory == null)
				{
					_archivVKPosChargenFactory = new ArchivVKPosChargenFactory(Adapter);
				}

				return _archivVKPosChargenFactory;
			}
		}

		public DataFactories.ArchivVKPosLagerFactory ArchivVKPosLager
		{
			get
			{
				if (_archivVKPosLagerFactory == null)
				{
					// The constructor runs here only on the first read of ArchivVKPosLager; later
					// reads take the return path directly.
					_archivVKPosLagerFactory = new ArchivVKPosLagerFactory(Adapter);
				}

				return _archivVKPosLagerFactory;
			}
		}

		public DataFactories.ArchivVKPosLieferinfoFactory ArchivVKPosLieferinfo
		{
			get
			{
				if (_archivVKPosLieferinfoFactory == null)
				{
					_archivVKPosLieferinfoFactory = new ArchivVKPosLieferinfoFactory(Adapter);
				}

				return _archivVKPosLieferinfoFactory;
			}
		}

		public DataFactories.ArchivVKPosSerienNrFactory ArchivVKPosSerienNr
		{
			get
			{
				if (_archivVKPosSerienNrFactory == null)
				{
					// If constructing the ArchivVKPosSerienNr factory fails, nothing is cached,
					// and the following read repeats the attempt.
					_archivVKPosSerienNrFactory = new ArchivVKPosSerienNrFactory(Adapter);
				}

				return _archivVKPosSerienNrFactory;
			}
		}

		public DataFactories.ArchivVKStaffelrabatteFactory ArchivVKStaffelrabatte
		{
			get
			{
				if (_archivVKStaffelrabatteFactory == null)
				{
					_archivVKStaffelrabatteFactory = new ArchivVKStaffelrabatteFactory(Adapter);
				}

				return _archivVKStaffelrabatteFactory;
			}
		}

		public DataFactories.ArchivVKSteuernFactory ArchivVKSteuern
		{
			get
			{
				if (_archivVKSteuernFactory == null)
				{
					_archivVKSteuernFactory = new ArchivVKSteuernFactory(Adapter);
				}

				return _archivVKSteuernFactory;
			}
		}

		public DataFactories.ArchivVKStuecklistenFactory ArchivVKStuecklisten
		{
			get
			{
				if (_archivVKStuecklistenFactory == null)
				{
					// The stored ArchivVKStuecklisten factory is reused for the lifetime of the
					// field's value.
					_archivVKStuecklistenFactory = new ArchivVKStuecklistenFactory(Adapter);
				}

				return _archivVKStuecklistenFactory;
			}
		}

		public DataFactories.ArchivVKZKDFactory ArchivVKZKD
		{
			get
			{
				if (_archivVKZKDFactory == null)
				{
					_archivVKZKDFactory = new ArchivVKZKDFactory(Adapter);
				}

				return _archivVKZKDFactory;
			}
		}

		public DataFactories.ArchivVKZuschlaegeFactory ArchivVKZuschlaege
		{
			get
			{
				if (_archivVKZuschlaegeFactory == null)
				{
					_archivVKZuschlaegeFactory = new ArchivVKZuschlaegeFactory(Adapter);
				}

				return _archivVKZuschlaegeFactory;
			}
		}

		/// <summary>
		/// From Artikel onward, each Artikel-prefixed property caches its factory independently of
		/// the others.
		/// </summary>
		public DataFactories.ArtikelFactory Artikel
		{
			get
			{
				if (_artikelFactory == null)
				{
					_artikelFactory = new ArtikelFactory(Adapter);
				}

				return _artikelFactory;
			}
		}

		public DataFactories.ArtikelbewertungKEKHistorieFactory ArtikelbewertungKEKHistorie
		{
			get
			{
				if (_artikelbewertungKEKHistorieFactory == null)
				{
					_artikelbewertungKEKHistorieFactory = new ArtikelbewertungKEKHistorieFactory(Adapter);
				}

				return _artikelbewertungKEKHistorieFactory;
			}
		}

		public DataFactories.ArtikelbewertungMEKHistorieFactory ArtikelbewertungMEKHistorie
		{
			get
			{
				if (_artikelbewertungMEKHistorieFactory == null)
				{
					// Separate from the KEK history factory above; reading
					// ArtikelbewertungMEKHistorie builds only this one.
					_artikelbewertungMEKHistorieFactory = new ArtikelbewertungMEKHistorieFactory(Adapter);
				}

				return _artikelbewertungMEKHistorieFactory;
			}
		}

		public DataFactories.ArtikelBezeichnungFactory ArtikelBezeichnung
		{
			get
			{
				if (_artikelBezeichnungFactory == null)
				{
					_artikelBezeichnungFactory = new ArtikelBezeichnungFactory(Adapter);
				}

				return _artikelBezeichnungFactory;
			}
		}

		public DataFactories.ArtikelgruppenFactory Artikelgruppen
		{
			get
			{
				if (_artikelgruppenFactory == null)
				{
					_artikelgruppenFactory = new ArtikelgruppenFactory(Adapter);
				}

				return _artikelgruppenFactory;
			}
		}

		public DataFactories.ArtikelKundenFactory ArtikelKunden
		{
			get
			{
				if (_artikelKundenFactory == null)
				{
					// Built the first time ArtikelKunden is read, using the Adapter value current
					// at that point.
					_artikelKundenFactory = new ArtikelKundenFactory(Adapter);
				}

				return _artikelKundenFactory;
			}
		}

		public DataFactories.ArtikelLagerbewegungenFactory ArtikelLagerbewegungen
		{
			get
			{
				if (_artikelLagerbewegungenFactory == null)
				{
					_artikelLagerbewegungenFactory = new ArtikelLagerbewegungenFactory(Adapter);
				}

				return _artikelLagerbewegungenFactory;
			}
		}

		public DataFactories.ArtikelLieferantFactory ArtikelLieferant
		{
			get
			{
				if (_artikelLieferantFactory == null)
				{
					_artikelLieferantFactory = new ArtikelLieferantFactory(Adapter);
				}

				return _artikelLieferantFactory;
			}
		}

		public DataFactories.ArtikelLieferantPreiseFactory ArtikelLieferantPreise
		{
			get
			{
				if (_artikelLieferantPreiseFactory == null)
				{
					// ArtikelLieferantPreise and ArtikelLieferantRabatte each have their own
					// field, so neither getter creates the other's factory.
					_artikelLieferantPreiseFactory = new ArtikelLieferantPreiseFactory(Adapter);
				}

				return _artikelLieferantPreiseFactory;
			}
		}

		public DataFactories.ArtikelLieferantRabatteFactory ArtikelLieferantRabatte
		{
			get
			{
				if (_artikelLieferantRabatteFactory == null)
				{
					_artikelLieferantRabatteFactory = new ArtikelLieferantRabatteFactory(Adapter);
				}

				return _artikelLieferantRabatteFactory;
			}
		}

		public DataFactories.ArtikelMEKAktualisierungFactory ArtikelMEKAktualisierung
		{
			get
			{
				if (_artikelMEKAktualisierungFactory == null)
				{
					_artikelMEKAktualisierungFactory = new ArtikelMEKAktualisierungFactory(Adapter);
				}

				return _artikelMEKAktualisierungFactory;
			}
		}

		public DataFactories.ArtikelPlanungFactory ArtikelPlanung
		{
			get
			{
				if (_artikelPlanungFactory == null)
				{
					// ArtikelPlanung and the three ArtikelPlanung-prefixed factories after it are
					// each created only when their own property is read.
					_artikelPlanungFactory = new ArtikelPlanungFactory(Adapter);
				}

				return _artikelPlanungFactory;
			}
		}

		public DataFactories.ArtikelPlanungArchivFactory ArtikelPlanungArchiv
		{
			get
			{
				if (_artikelPlanungArchivFactory == null)
				{
					_artikelPlanungArchivFactory = new ArtikelPlanungArchivFactory(Adapter);
				}

				return _artikelPlanungArchivFactory;
			}
		}

		public DataFactories.ArtikelPlanungDispoFactory ArtikelPlanungDispo
		{
			get
			{
				if (_artikelPlanungDispoFactory == null)
				{
					_artikelPlanungDispoFactory = new ArtikelPlanungDispoFactory(Adapter);
				}

				return _artikelPlanungDispoFactory;
			}
		}

		public DataFactories.ArtikelPlanungPositionenFactory ArtikelPlanungPositionen
		{
			get
			{
				if (_artikelPlanungPositionenFactory == null)
				{
					_artikelPlanungPositionenFactory = new ArtikelPlanungPositionenFactory(Adapter);
				}

				return _artikelPlanungPositionenFactory;
			}
		}

		public DataFactories.ArtikelStuecklisteFactory ArtikelStueckliste
		{
			get
			{
				if (_artikelStuecklisteFactory == null)
				{
					_artikelStuecklisteFactory = new ArtikelStuecklisteFactory(Adapter);
				}

				// Returns the single ArtikelStueckliste instance held by the field once the first
				// read has built it.
				return _artikelStuecklisteFactory;
			}
		}

		public DataFactories.ArtikelVariantenFactory ArtikelVarianten
		{
			get
			{
				if (_artikelVariantenFactory == null)
				{
					_artikelVariantenFactory = new ArtikelVariantenFactory(Adapter);
				}

				return _artikelVariantenFactory;
			}
		}

		public DataFactories.ArtikelVariantenLagerplatzFactory ArtikelVariantenLagerplatz
		{
			get
			{
				if (_artikelVariantenLagerplatzFactory == null)
				{
					// Stored here so that later reads of ArtikelVariantenLagerplatz return this
					// same object instead of constructing another.
					_artikelVariantenLagerplatzFactory = new ArtikelVariantenLagerplatzFactory(Adapter);
				}

				return _artikelVariantenLagerplatzFactory;
			}
		}

		/// <summary>
		/// Like every getter before it, ArtikelVariantenVerpackungen returns the instance stored on
		/// its first read, so references taken from two reads compare equal.
		/// </summary>
		public DataFactories.ArtikelVariantenVerpackungenFactory ArtikelVariantenVerpackungen
		{
			get
			{
				if (_artikelVariantenVerpackungenFactory == null)
				{
					// The factory receives the Adapter value current at the first read of this
					// property, and a failed construction leaves the field null for a retry.
					_artikelVariantenVerpackungenFactory = new ArtikelVariantenVerpackungenFactory(Adapter);
				}

				return _artikelVariantenVerpackungenFactory;
			}
		}
	}
}
