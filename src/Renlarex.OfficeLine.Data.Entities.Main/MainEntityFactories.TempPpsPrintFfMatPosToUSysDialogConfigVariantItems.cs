using Renlarex.OfficeLine.Data.Entities;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Factory to create new, empty entity objects, which are stored in a predefined varialbe.
	/// </summary>
	public partial class MainEntityFactories : EntityAdapterProvider
	{
		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPpsPrintFfMatPosEntity"/> objects.
		/// </summary>
		public DataFactories.TempPpsPrintFfMatPosFactory TempPpsPrintFfMatPos
		{
			// The same lazy pattern is used for every factory in this class. Reading a property is
			// what creates its factory, so factories that are never read are never built and never
			// touch the adapter.
			get
			{
				// The factory is built only on the first read and then held for the life of this
				// object, so every caller of this property shares one instance. It is bound to
				// whatever Adapter returns at that moment. If Adapter is switched to another
				// connection or transaction later, this cached factory keeps the adapter it was
				// built with.
				if (null == _tempPpsPrintFfMatPosFactory) _tempPpsPrintFfMatPosFactory = new DataFactories.TempPpsPrintFfMatPosFactory(Adapter);
				// Every read after the first returns the same reference, so a caller can keep the
				// factory or read the property again and get the same object.
				return _tempPpsPrintFfMatPosFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPpsPrintFfMatSerienNrEntity"/> objects.
		/// </summary>
		public DataFactories.TempPpsPrintFfMatSerienNrFactory TempPpsPrintFfMatSerienNr
		{
			get
			{
				// The null test is what marks the factory as not yet built. Once it is set,
				// nothing here rebuilds it, so a new adapter only takes effect through a new
				// MainEntityFactories instance.
				if (null == _tempPpsPrintFfMatSerienNrFactory) _tempPpsPrintFfMatSerienNrFactory = new DataFactories.TempPpsPrintFfMatSerienNrFactory(Adapter);
				return _tempPpsPrintFfMatSerienNrFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPpsPrintFfTextPosEntity"/> objects.
		/// </summary>
		public DataFactories.TempPpsPrintFfTextPosFactory TempPpsPrintFfTextPos
		{
			get
			{
				// There is no lock around the test and the assignment. Two threads reading this
				// property at the same time on a fresh instance can each build a factory, and
				// callers can end up holding different instances.
				if (null == _tempPpsPrintFfTextPosFactory) _tempPpsPrintFfTextPosFactory = new DataFactories.TempPpsPrintFfTextPosFactory(Adapter);
				return _tempPpsPrintFfTextPosFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPpsPrintProjektKopfEntity"/> objects.
		/// </summary>
		public DataFactories.TempPpsPrintProjektKopfFactory TempPpsPrintProjektKopf
		{
			get
			{
				// Adapter is read only on this first access. Any checks it makes, or failures it
				// raises, happen here rather than when this object is constructed.
				if (null == _tempPpsPrintProjektKopfFactory) _tempPpsPrintProjektKopfFactory = new DataFactories.TempPpsPrintProjektKopfFactory(Adapter);
				return _tempPpsPrintProjektKopfFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPpsPrintProjektMainEntity"/> objects.
		/// </summary>
		public DataFactories.TempPpsPrintProjektMainFactory TempPpsPrintProjektMain
		{
			get
			{
				// If the constructor throws, the field stays null and the next read tries again
				// with the then-current Adapter.
				if (null == _tempPpsPrintProjektMainFactory) _tempPpsPrintProjektMainFactory = new DataFactories.TempPpsPrintProjektMainFactory(Adapter);
				return _tempPpsPrintProjektMainFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPpsPrintProjektPosEntity"/> objects.
		/// </summary>
		public DataFactories.TempPpsPrintProjektPosFactory TempPpsPrintProjektPos
		{
			get
			{
				// Each property owns its own field, so building one factory never builds, replaces
				// or resets another.
				if (null == _tempPpsPrintProjektPosFactory) _tempPpsPrintProjektPosFactory = new DataFactories.TempPpsPrintProjektPosFactory(Adapter);
				return _tempPpsPrintProjektPosFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPpsProjektRueckmeldungenEntity"/> objects.
		/// </summary>
		public DataFactories.TempPpsProjektRueckmeldungenFactory TempPpsProjektRueckmeldungen
		{
			get
			{
				// Follows the same rule as the other getters: the first read binds this factory to
				// the current Adapter for the lifetime of this object.
				if (null == _tempPpsProjektRueckmeldungenFactory) _tempPpsProjektRueckmeldungenFactory = new DataFactories.TempPpsProjektRueckmeldungenFactory(Adapter);
				return _tempPpsProjektRueckmeldungenFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPpsRessourcenAGPositionenEntity"/> objects.
		/// </summary>
		public DataFactories.TempPpsRessourcenAGPositionenFactory TempPpsRessourcenAGPositionen
		{
			get
			{
				// The adapter bound here is the one active on the first read, not the one active
				// when a record is later created through the factory.
				if (null == _tempPpsRessourcenAGPositionenFactory) _tempPpsRessourcenAGPositionenFactory = new DataFactories.TempPpsRessourcenAGPositionenFactory(Adapter);
				return _tempPpsRessourcenAGPositionenFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPpsRessourcenkopfEntity"/> objects.
		/// </summary>
		public DataFactories.TempPpsRessourcenkopfFactory TempPpsRessourcenkopf
		{
			get
			{
				// The factory is cached, so work done in its constructor runs once for each
				// MainEntityFactories instance, not once for each read.
				if (null == _tempPpsRessourcenkopfFactory) _tempPpsRessourcenkopfFactory = new DataFactories.TempPpsRessourcenkopfFactory(Adapter);
				return _tempPpsRessourcenkopfFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPpsRessourcenpositionenEntity"/> objects.
		/// </summary>
		public DataFactories.TempPpsRessourcenpositionenFactory TempPpsRessourcenpositionen
		{
			get
			{
				// Reusing the instance keeps repeated reads cheap and avoids building a new
				// factory for every record that is created.
				if (null == _tempPpsRessourcenpositionenFactory) _tempPpsRessourcenpositionenFactory = new DataFactories.TempPpsRessourcenpositionenFactory(Adapter);
				return _tempPpsRessourcenpositionenFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPpsSaegelisteEntity"/> objects.
		/// </summary>
		public DataFactories.TempPpsSaegelisteFactory TempPpsSaegeliste
		{
			get
			{
				// A caller that needs this factory on a different adapter has to use a separate
				// MainEntityFactories bound to that adapter. Reading this property again returns
				// the existing instance.
				if (null == _tempPpsSaegelisteFactory) _tempPpsSaegelisteFactory = new DataFactories.TempPpsSaegelisteFactory(Adapter);
				return _tempPpsSaegelisteFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPpsStlImportFaAbgleichEntity"/> objects.
		/// </summary>
		public DataFactories.TempPpsStlImportFaAbgleichFactory TempPpsStlImportFaAbgleich
		{
			get
			{
				// This factory and its position factory below are cached separately. Each one
				// binds to the Adapter current at its own first read, so if Adapter changes
				// between those reads they can end up on different adapters.
				if (null == _tempPpsStlImportFaAbgleichFactory) _tempPpsStlImportFaAbgleichFactory = new DataFactories.TempPpsStlImportFaAbgleichFactory(Adapter);
				return _tempPpsStlImportFaAbgleichFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPpsStlImportFaAbgleichPosEntity"/> objects.
		/// </summary>
		public DataFactories.TempPpsStlImportFaAbgleichPosFactory TempPpsStlImportFaAbgleichPos
		{
			get
			{
				// Built on its own first read, apart from the header factory above, following the
				// same adapter binding rule.
				if (null == _tempPpsStlImportFaAbgleichPosFactory) _tempPpsStlImportFaAbgleichPosFactory = new DataFactories.TempPpsStlImportFaAbgleichPosFactory(Adapter);
				return _tempPpsStlImportFaAbgleichPosFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPreisRabattAenderungsListeEntity"/> objects.
		/// </summary>
		public DataFactories.TempPreisRabattAenderungsListeFactory TempPreisRabattAenderungsListe
		{
			get
			{
				// Same lazy, bind-once rule as the other factories in this class.
				if (null == _tempPreisRabattAenderungsListeFactory) _tempPreisRabattAenderungsListeFactory = new DataFactories.TempPreisRabattAenderungsListeFactory(Adapter);
				return _tempPreisRabattAenderungsListeFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintBelegKopfEKEntity"/> objects.
		/// </summary>
		public DataFactories.TempPrintBelegKopfEKFactory TempPrintBelegKopfEK
		{
			get
			{
				// The EK and VK header factories are separate instances with separate fields.
				// Reading one does not build the other.
				if (null == _tempPrintBelegKopfEKFactory) _tempPrintBelegKopfEKFactory = new DataFactories.TempPrintBelegKopfEKFactory(Adapter);
				return _tempPrintBelegKopfEKFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintBelegKopfVKEntity"/> objects.
		/// </summary>
		public DataFactories.TempPrintBelegKopfVKFactory TempPrintBelegKopfVK
		{
			get
			{
				if (null == _tempPrintBelegKopfVKFactory) _tempPrintBelegKopfVKFactory = new DataFactories.TempPrintBelegKopfVKFactory(Adapter);
				return _tempPrintBelegKopfVKFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintChargeEntity"/> objects.
		/// </summary>
		public DataFactories.TempPrintChargeFactory TempPrintCharge
		{
			get
			{
				if (null == _tempPrintChargeFactory) _tempPrintChargeFactory = new DataFactories.TempPrintChargeFactory(Adapter);
				return _tempPrintChargeFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintFusstextEntity"/> objects.
		/// </summary>
		public DataFactories.TempPrintFusstextFactory TempPrintFusstext
		{
			get
			{
				if (null == _tempPrintFusstextFactory) _tempPrintFusstextFactory = new DataFactories.TempPrintFusstextFactory(Adapter);
				return _tempPrintFusstextFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintLieferadressenEntity"/> objects.
		/// </summary>
		public DataFactories.TempPrintLieferadressenFactory TempPrintLieferadressen
		{
			get
			{
				if (null == _tempPrintLieferadressenFactory) _tempPrintLieferadressenFactory = new DataFactories.TempPrintLieferadressenFactory(Adapter);
				return _tempPrintLieferadressenFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintLieferinfoEntity"/> objects.
		/// </summary>
		public DataFactories.TempPrintLieferinfoFactory TempPrintLieferinfo
		{
			get
			{
				if (null == _tempPrintLieferinfoFactory) _tempPrintLieferinfoFactory = new DataFactories.TempPrintLieferinfoFactory(Adapter);
				return _tempPrintLieferinfoFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintMainEntity"/> objects.
		/// </summary>
		public DataFactories.TempPrintMainFactory TempPrintMain
		{
			get
			{
				// Like every sibling property, this one binds to the Adapter current on its first
				// read, and later reads return that same instance.
				if (null == _tempPrintMainFactory) _tempPrintMainFactory = new DataFactories.TempPrintMainFactory(Adapter);
				return _tempPrintMainFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintPJRechnungenEntity"/> objects.
		/// </summary>
		public DataFactories.TempPrintPJRechnungenFactory TempPrintPJRechnungen
		{
			get
			{
				if (null == _tempPrintPJRechnungenFactory) _tempPrintPJRechnungenFactory = new DataFactories.TempPrintPJRechnungenFactory(Adapter);
				return _tempPrintPJRechnungenFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintPJRechnungenSteuerEntity"/> objects.
		/// </summary>
		public DataFactories.TempPrintPJRechnungenSteuerFactory TempPrintPJRechnungenSteuer
		{
			get
			{
				// The tax, empty-tax, main and sum factories in this group are each cached
				// independently. There is no shared state between them here beyond the Adapter
				// they read on first access.
				if (null == _tempPrintPJRechnungenSteuerFactory) _tempPrintPJRechnungenSteuerFactory = new DataFactories.TempPrintPJRechnungenSteuerFactory(Adapter);
				return _tempPrintPJRechnungenSteuerFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintPJRechnungenSteuerLeerEntity"/> objects.
		/// </summary>
		public DataFactories.TempPrintPJRechnungenSteuerLeerFactory TempPrintPJRechnungenSteuerLeer
		{
			get
			{
				if (null == _tempPrintPJRechnungenSteuerLeerFactory) _tempPrintPJRechnungenSteuerLeerFactory = new DataFactories.TempPrintPJRechnungenSteuerLeerFactory(Adapter);
				return _tempPrintPJRechnungenSteuerLeerFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintPJRechnungenSteuerMainEntity"/> objects.
		/// </summary>
		public DataFactories.TempPrintPJRechnungenSteuerMainFactory TempPrintPJRechnungenSteuerMain
		{
			get
			{
				if (null == _tempPrintPJRechnungenSteuerMainFactory) _tempPrintPJRechnungenSteuerMainFactory = new DataFactories.TempPrintPJRechnungenSteuerMainFactory(Adapter);
				return _tempPrintPJRechnungenSteuerMainFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintPJRechnungenSteuerSummeEntity"/> objects.
		/// </summary>
		public DataFactories.TempPrintPJRechnungenSteuerSummeFactory TempPrintPJRechnungenSteuerSumme
		{
			get
			{
				if (null == _tempPrintPJRechnungenSteuerSummeFactory) _tempPrintPJRechnungenSteuerSummeFactory = new DataFactories.TempPrintPJRechnungenSteuerSummeFactory(Adapter);
				return _tempPrintPJRechnungenSteuerSummeFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintPositionAnzahlungEntity"/> objects.
		/// </summary>
		public DataFactories.TempPrintPositionAnzahlungFactory TempPrintPositionAnzahlung
		{
			get
			{
				if (null == _tempPrintPositionAnzahlungFactory) _tempPrintPositionAnzahlungFactory = new DataFactories.TempPrintPositionAnzahlungFactory(Adapter);
				return _tempPrintPositionAnzahlungFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintPositionArtikelEKEntity"/> objects.
		/// </summary>
		public DataFactories.TempPrintPositionArtikelEKFactory TempPrintPositionArtikelEK
		{
			get
			{
				if (null == _tempPrintPositionArtikelEKFactory) _tempPrintPositionArtikelEKFactory = new DataFactories.TempPrintPositionArtikelEKFactory(Adapter);
				return _tempPrintPositionArtikelEKFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintPositionArtikelPictureEntity"/> objects.
		/// </summary>
		public DataFactories.TempPrintPositionArtikelPictureFactory TempPrintPositionArtikelPicture
		{
			get
			{
				if (null == _tempPrintPositionArtikelPictureFactory) _tempPrintPositionArtikelPictureFactory = new DataFactories.TempPrintPositionArtikelPictureFactory(Adapter);
				return _tempPrintPositionArtikelPictureFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintPositionArtikelVKEntity"/> objects.
		/// </summary>
		public DataFactories.TempPrintPositionArtikelVKFactory TempPrintPositionArtikelVK
		{
			get
			{
				if (null == _tempPrintPositionArtikelVKFactory) _tempPrintPositionArtikelVKFactory = new DataFactories.TempPrintPositionArtikelVKFactory(Adapter);
				return _tempPrintPositionArtikelVKFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintPositionGruppeEntity"/> objects.
		/// </summary>
		public DataFactories.TempPrintPositionGruppeFactory TempPrintPositionGruppe
		{
			get
			{
				if (null == _tempPrintPositionGruppeFactory) _tempPrintPositionGruppeFactory = new DataFactories.TempPrintPositionGruppeFactory(Adapter);
				return _tempPrintPositionGruppeFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintPositionTextEntity"/> objects.
		/// </summary>
		public DataFactories.TempPrintPositionTextFactory TempPrintPositionText
		{
			get
			{
				if (null == _tempPrintPositionTextFactory) _tempPrintPositionTextFactory = new DataFactories.TempPrintPositionTextFactory(Adapter);
				return _tempPrintPositionTextFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintPositionZwischensummeEntity"/> objects.
		/// </summary>
		public DataFactories.TempPrintPositionZwischensummeFactory TempPrintPositionZwischensumme
		{
			get
			{
				if (null == _tempPrintPositionZwischensummeFactory) _tempPrintPositionZwischensummeFactory = new DataFactories.TempPrintPositionZwischensummeFactory(Adapter);
				return _tempPrintPositionZwischensummeFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintProjektinfoEntity"/> objects.
		/// </summary>
		public DataFactories.TempPrintProjektinfoFactory TempPrintProjektinfo
		{
			get
			{
				if (null == _tempPrintProjektinfoFactory) _tempPrintProjektinfoFactory = new DataFactories.TempPrintProjektinfoFactory(Adapter);
				return _tempPrintProjektinfoFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintSeriennummernEntity"/> objects.
		/// </summary>
		public DataFactories.TempPrintSeriennummernFactory TempPrintSeriennummern
		{
			get
			{
				if (null == _tempPrintSeriennummernFactory) _tempPrintSeriennummernFactory = new DataFactories.TempPrintSeriennummernFactory(Adapter);
				return _tempPrintSeriennummernFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintStaffelrabattEntity"/> objects.
		/// </summary>
		public DataFactories.TempPrintStaffelrabattFactory TempPrintStaffelrabatt
		{
			get
			{
				if (null == _tempPrintStaffelrabattFactory) _tempPrintStaffelrabattFactory = new DataFactories.TempPrintStaffelrabattFactory(Adapter);
				return _tempPrintStaffelrabattFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintSteuerEntity"/> objects.
		/// </summary>
		public DataFactories.TempPrintSteuerFactory TempPrintSteuer
		{
			get
			{
				// Independent of the PJ tax factories above, even though the names are similar.
				// Each one has its own field and its own first-read binding.
				if (null == _tempPrintSteuerFactory) _tempPrintSteuerFactory = new DataFactories.TempPrintSteuerFactory(Adapter);
				return _tempPrintSteuerFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintSteuerLeerEntity"/> objects.
		/// </summary>
		public DataFactories.TempPrintSteuerLeerFactory TempPrintSteuerLeer
		{
			get
			{
				if (null == _tempPrintSteuerLeerFactory) _tempPrintSteuerLeerFactory = new DataFactories.TempPrintSteuerLeerFactory(Adapter);
				return _tempPrintSteuerLeerFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintSteuerSummeEntity"/> objects.
		/// </summary>
		public DataFactories.TempPrintSteuerSummeFactory TempPrintSteuerSumme
		{
			get
			{
				if (null == _tempPrintSteuerSummeFactory) _tempPrintSteuerSummeFactory = new DataFactories.TempPrintSteuerSummeFactory(Adapter);
				return _tempPrintSteuerSummeFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintStuecklisteEntity"/> objects.
		/// </summary>
		public DataFactories.TempPrintStuecklisteFactory TempPrintStueckliste
		{
			get
			{
				if (null == _tempPrintStuecklisteFactory) _tempPrintStuecklisteFactory = new DataFactories.TempPrintStuecklisteFactory(Adapter);
				return _tempPrintStuecklisteFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintUeberweisungEntity"/> objects.
		/// </summary>
		public DataFactories.TempPrintUeberweisungFactory TempPrintUeberweisung
		{
			get
			{
				if (null == _tempPrintUeberweisungFactory) _tempPrintUeberweisungFactory = new DataFactories.TempPrintUeberweisungFactory(Adapter);
				return _tempPrintUeberweisungFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintUeberweisungSEPAEntity"/> objects.
		/// </summary>
		public DataFactories.TempPrintUeberweisungSEPAFactory TempPrintUeberweisungSEPA
		{
			get
			{
				// Kept apart from the plain transfer factory above. Each one is built only when it
				// is first read.
				if (null == _tempPrintUeberweisungSEPAFactory) _tempPrintUeberweisungSEPAFactory = new DataFactories.TempPrintUeberweisungSEPAFactory(Adapter);
				return _tempPrintUeberweisungSEPAFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintVESREntity"/> objects.
		/// </summary>
		public DataFactories.TempPrintVESRFactory TempPrintVESR
		{
			get
			{
				if (null == _tempPrintVESRFactory) _tempPrintVESRFactory = new DataFactories.TempPrintVESRFactory(Adapter);
				return _tempPrintVESRFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintZKDEntity"/> objects.
		/// </summary>
		public DataFactories.TempPrintZKDFactory TempPrintZKD
		{
			get
			{
				if (null == _tempPrintZKDFactory) _tempPrintZKDFactory = new DataFactories.TempPrintZKDFactory(Adapter);
				return _tempPrintZKDFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintZuschlagEntity"/> objects.
		/// </summary>
		public DataFactories.TempPrintZuschlagFactory TempPrintZuschlag
		{
			get
			{
				if (null == _tempPrintZuschlagFactory) _tempPrintZuschlagFactory = new DataFactories.TempPrintZuschlagFactory(Adapter);
				return _tempPrintZuschlagFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempProtokollEntity"/> objects.
		/// </summary>
		public DataFactories.TempProtokollFactory TempProtokoll
		{
			get
			{
				// The factory is cached for the life of this object, so records from several
				// operations are created through one factory instance.
				if (null == _tempProtokollFactory) _tempProtokollFactory = new DataFactories.TempProtokollFactory(Adapter);
				return _tempProtokollFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempRahmenvertragPosVorgaengeEntity"/> objects.
		/// </summary>
		public DataFactories.TempRahmenvertragPosVorgaengeFactory TempRahmenvertragPosVorgaenge
		{
			get
			{
				if (null == _tempRahmenvertragPosVorgaengeFactory) _tempRahmenvertragPosVorgaengeFactory = new DataFactories.TempRahmenvertragPosVorgaengeFactory(Adapter);
				return _tempRahmenvertragPosVorgaengeFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempRAVPosReportEntity"/> objects.
		/// </summary>
		public DataFactories.TempRAVPosReportFactory TempRAVPosReport
		{
			get
			{
				if (null == _tempRAVPosReportFactory) _tempRAVPosReportFactory = new DataFactories.TempRAVPosReportFactory(Adapter);
				return _tempRAVPosReportFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempRAVReportEntity"/> objects.
		/// </summary>
		public DataFactories.TempRAVReportFactory TempRAVReport
		{
			get
			{
				if (null == _tempRAVReportFactory) _tempRAVReportFactory = new DataFactories.TempRAVReportFactory(Adapter);
				return _tempRAVReportFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempSaldenbestaetigungEntity"/> objects.
		/// </summary>
		public DataFactories.TempSaldenbestaetigungFactory TempSaldenbestaetigung
		{
			get
			{
				if (null == _tempSaldenbestaetigungFactory) _tempSaldenbestaetigungFactory = new DataFactories.TempSaldenbestaetigungFactory(Adapter);
				return _tempSaldenbestaetigungFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempSMLClassAuspraegungenEntity"/> objects.
		/// </summary>
		public DataFactories.TempSMLClassAuspraegungenFactory TempSMLClassAuspraegungen
		{
			get
			{
				if (null == _tempSMLClassAuspraegungenFactory) _tempSMLClassAuspraegungenFactory = new DataFactories.TempSMLClassAuspraegungenFactory(Adapter);
				return _tempSMLClassAuspraegungenFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempSteuerdifferenzEntity"/> objects.
		/// </summary>
		public DataFactories.TempSteuerdifferenzFactory TempSteuerdifferenz
		{
			get
			{
				if (null == _tempSteuerdifferenzFactory) _tempSteuerdifferenzFactory = new DataFactories.TempSteuerdifferenzFactory(Adapter);
				return _tempSteuerdifferenzFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempSteuernachweisEntity"/> objects.
		/// </summary>
		public DataFactories.TempSteuernachweisFactory TempSteuernachweis
		{
			get
			{
				if (null == _tempSteuernachweisFactory) _tempSteuernachweisFactory = new DataFactories.TempSteuernachweisFactory(Adapter);
				return _tempSteuernachweisFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempUICacheEntity"/> objects.
		/// </summary>
		public DataFactories.TempUICacheFactory TempUICache
		{
			get
			{
				// Bound once on first read. Later changes to Adapter do not reach this factory.
				if (null == _tempUICacheFactory) _tempUICacheFactory = new DataFactories.TempUICacheFactory(Adapter);
				return _tempUICacheFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempVESRImportEntity"/> objects.
		/// </summary>
		public DataFactories.TempVESRImportFactory TempVESRImport
		{
			get
			{
				if (null == _tempVESRImportFactory) _tempVESRImportFactory = new DataFactories.TempVESRImportFactory(Adapter);
				return _tempVESRImportFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempWaehrungenkurseEntity"/> objects.
		/// </summary>
		public DataFactories.TempWaehrungenkurseFactory TempWaehrungenkurse
		{
			get
			{
				// Binding follows the same lazy pattern as the temporary-table factories above.
				if (null == _tempWaehrungenkurseFactory) _tempWaehrungenkurseFactory = new DataFactories.TempWaehrungenkurseFactory(Adapter);
				return _tempWaehrungenkurseFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.USysAppConfigEntity"/> objects.
		/// </summary>
		public DataFactories.USysAppConfigFactory USysAppConfig
		{
			get
			{
				// The system-configuration factories from here on use the same pattern as the
				// temporary-table factories, with nothing special about them. Each one is cached
				// and bound to the Adapter current on its first read.
				if (null == _uSysAppConfigFactory) _uSysAppConfigFactory = new DataFactories.USysAppConfigFactory(Adapter);
				return _uSysAppConfigFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.USysBICorrelationEntity"/> objects.
		/// </summary>
		public DataFactories.USysBICorrelationFactory USysBICorrelation
		{
			get
			{
				if (null == _uSysBICorrelationFactory) _uSysBICorrelationFactory = new DataFactories.USysBICorrelationFactory(Adapter);
				return _uSysBICorrelationFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.USysBICubeClassFieldEntity"/> objects.
		/// </summary>
		public DataFactories.USysBICubeClassFieldFactory USysBICubeClassField
		{
			get
			{
				if (null == _uSysBICubeClassFieldFactory) _uSysBICubeClassFieldFactory = new DataFactories.USysBICubeClassFieldFactory(Adapter);
				return _uSysBICubeClassFieldFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.USysCatalogEntity"/> objects.
		/// </summary>
		public DataFactories.USysCatalogFactory USysCatalog
		{
			get
			{
				if (null == _uSysCatalogFactory) _uSysCatalogFactory = new DataFactories.USysCatalogFactory(Adapter);
				return _uSysCatalogFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.USysClassFieldsEntity"/> objects.
		/// </summary>
		public DataFactories.USysClassFieldsFactory USysClassFields
		{
			get
			{
				// The fields factory and the fields-tabs factory below are built separately. Each
				// one binds on its own first read.
				if (null == _uSysClassFieldsFactory) _uSysClassFieldsFactory = new DataFactories.USysClassFieldsFactory(Adapter);
				return _uSysClassFieldsFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.USysClassFieldsTabsEntity"/> objects.
		/// </summary>
		public DataFactories.USysClassFieldsTabsFactory USysClassFieldsTabs
		{
			get
			{
				if (null == _uSysClassFieldsTabsFactory) _uSysClassFieldsTabsFactory = new DataFactories.USysClassFieldsTabsFactory(Adapter);
				return _uSysClassFieldsTabsFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.USysClassHistoryEntity"/> objects.
		/// </summary>
		public DataFactories.USysClassHistoryFactory USysClassHistory
		{
			get
			{
				if (null == _uSysClassHistoryFactory) _uSysClassHistoryFactory = new DataFactories.USysClassHistoryFactory(Adapter);
				return _uSysClassHistoryFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.USysClassLayoutControlGroupsEntity"/> objects.
		/// </summary>
		public DataFactories.USysClassLayoutControlGroupsFactory USysClassLayoutControlGroups
		{
			get
			{
				// The layout groups, controls and tabs factories are each cached on their own.
				// Reading one never creates the others.
				if (null == _uSysClassLayoutControlGroupsFactory) _uSysClassLayoutControlGroupsFactory = new DataFactories.USysClassLayoutControlGroupsFactory(Adapter);
				return _uSysClassLayoutControlGroupsFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.USysClassLayoutControlsEntity"/> objects.
		/// </summary>
		public DataFactories.USysClassLayoutControlsFactory USysClassLayoutControls
		{
			get
			{
				if (null == _uSysClassLayoutControlsFactory) _uSysClassLayoutControlsFactory = new DataFactories.USysClassLayoutControlsFactory(Adapter);
				return _uSysClassLayoutControlsFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.USysClassLayoutTabsEntity"/> objects.
		/// </summary>
		public DataFactories.USysClassLayoutTabsFactory USysClassLayoutTabs
		{
			get
			{
				if (null == _uSysClassLayoutTabsFactory) _uSysClassLayoutTabsFactory = new DataFactories.USysClassLayoutTabsFactory(Adapter);
				return _uSysClassLayoutTabsFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.USysContextInfoEntity"/> objects.
		/// </summary>
		public DataFactories.USysContextInfoFactory USysContextInfo
		{
			get
			{
				if (null == _uSysContextInfoFactory) _uSysContextInfoFactory = new DataFactories.USysContextInfoFactory(Adapter);
				return _uSysContextInfoFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.USysDialogConfigEntity"/> objects.
		/// </summary>
		public DataFactories.USysDialogConfigFactory USysDialogConfig
		{
			get
			{
				// The dialog config factory and the variant items factory are independent
				// instances. Each one is bound to the Adapter current when it is first read.
				if (null == _uSysDialogConfigFactory) _uSysDialogConfigFactory = new DataFactories.USysDialogConfigFactory(Adapter);
				return _uSysDialogConfigFactory;
			}
		}

		/// <summary>
		/// Entity factory to create new, empty <see cref="Renlarex.OfficeLine.Data.Entities.Main.USysDialogConfigVariantItemsEntity"/> objects.
		/// </summary>
		public DataFactories.USysDialogConfigVariantItemsFactory USysDialogConfigVariantItems
		{
			get
			{
				// This is the last factory in the class, and it keeps the same rule: it is created
				// on first read, bound to that Adapter, and reused afterwards.
				if (null == _uSysDialogConfigVariantItemsFactory) _uSysDialogConfigVariantItemsFactory = new DataFactories.USysDialogConfigVariantItemsFactory(Adapter);
				return _uSysDialogConfigVariantItemsFactory;
			}
		}
	}
}
