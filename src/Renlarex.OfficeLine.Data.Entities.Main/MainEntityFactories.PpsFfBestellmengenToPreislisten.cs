/*
 * Gives out one lazily built factory object per entity type, each built with the Adapter inherited
 * from EntityAdapterProvider. Every property takes the same path on a read: it tests its own
 * backing field, builds the factory from base.Adapter only while that field is still null, stores
 * it, and returns the stored instance. Repeated reads of one property therefore yield the
 * identical object. The properties share no state with each other apart from base.Adapter, and the
 * code needs no order between calls. A factory that is never read is never built.
 */
using Renlarex.OfficeLine.Data.Entities.Main.DataFactories;
namespace Renlarex.OfficeLine.Data.Entities.Main;
public partial class MainEntityFactories : EntityAdapterProvider
{
	/// <summary>
	/// Built on first read and then cached in _ppsFfBestellmengenFactory, so later reads hand every
	/// caller the same factory instance for as long as the field keeps it.
	/// </summary>
	public PpsFfBestellmengenFactory PpsFfBestellmengen
	{
		get
		{
			// A null field means no factory exists yet. A non-null field skips construction
			// entirely, so base.Adapter is not read again on later calls.
			if (_ppsFfBestellmengenFactory == null)
			{
				// If the constructor throws, the assignment never runs and the field stays null,
				// so the next read attempts construction again from scratch.
				_ppsFfBestellmengenFactory = new PpsFfBestellmengenFactory(base.Adapter);
			}
			// The stored reference is returned, not a fresh object, so state a caller leaves on
			// this factory is seen by every later caller of this property.
			return _ppsFfBestellmengenFactory;
		}
	}
	
	/// <summary>
	/// Same lazy pattern as the other properties, with _ppsFfMaRmChargenFactory as its own cache.
	/// No other property reads or fills that field.
	/// </summary>
	public PpsFfMaRmChargenFactory PpsFfMaRmChargen
	{
		get
		{
			if (_ppsFfMaRmChargenFactory == null)
			{
				// The factory receives whatever base.Adapter returns at the moment of the first
				// read. Later reads reuse it without consulting base.Adapter again.
				_ppsFfMaRmChargenFactory = new PpsFfMaRmChargenFactory(base.Adapter);
			}
			return _ppsFfMaRmChargenFactory;
		}
	}
	
	/// <summary>
	/// Cached in _ppsFfMaRmSerienNrFactory after the first read. Reading this property never builds
	/// any other factory from this file.
	/// </summary>
	public PpsFfMaRmSerienNrFactory PpsFfMaRmSerienNr
	{
		get
		{
			if (_ppsFfMaRmSerienNrFactory == null)
			{
				_ppsFfMaRmSerienNrFactory = new PpsFfMaRmSerienNrFactory(base.Adapter);
			}
			return _ppsFfMaRmSerienNrFactory;
		}
	}
	
	/// <summary>
	/// Independent of the properties around it, so it can be read first, last or never without
	/// affecting the others.
	/// </summary>
	public PpsFfMatBeigestelltFactory PpsFfMatBeigestellt
	{
		get
		{
			if (_ppsFfMatBeigestelltFactory == null)
			{
				// Construction happens only on the branch where the field was null. On a first
				// read the field is null, a new factory is built, stored and returned. On a second
				// read the field is set and the same reference comes back.
				_ppsFfMatBeigestelltFactory = new PpsFfMatBeigestelltFactory(base.Adapter);
			}
			return _ppsFfMatBeigestelltFactory;
		}
	}
	
	/// <summary>
	/// Worked case: reading PpsFfMaterial twice on one MainEntityFactories object returns the same
	/// reference both times, because the second read finds _ppsFfMaterialFactory already set.
	/// </summary>
	public PpsFfMaterialFactory PpsFfMaterial
	{
		get
		{
			if (_ppsFfMaterialFactory == null)
			{
				_ppsFfMaterialFactory = new PpsFfMaterialFactory(base.Adapter);
			}
			return _ppsFfMaterialFactory;
		}
	}
	
	/// <summary>
	/// Cached in _ppsFfMeldebestandFactory. Two separate MainEntityFactories objects each build
	/// their own factory, because the cache lives on the instance.
	/// </summary>
	public PpsFfMeldebestandFactory PpsFfMeldebestand
	{
		get
		{
			if (_ppsFfMeldebestandFactory == null)
			{
				// Built with base.Adapter, the one input all properties in this file share.
				_ppsFfMeldebestandFactory = new PpsFfMeldebestandFactory(base.Adapter);
			}
			return _ppsFfMeldebestandFactory;
		}
	}
	
	/// <summary>
	/// The first read of this property pays the construction cost. Every later read is only a null
	/// check and a field return.
	/// </summary>
	public PpsFfRetourenFactory PpsFfRetouren
	{
		get
		{
			if (_ppsFfRetourenFactory == null)
			{
				_ppsFfRetourenFactory = new PpsFfRetourenFactory(base.Adapter);
			}
			return _ppsFfRetourenFactory;
		}
	}
	
	/// <summary>
	/// Uses _ppsFfRetourenLagerFactory as its cache. A null test is the only condition that decides
	/// whether construction runs.
	/// </summary>
	public PpsFfRetourenLagerFactory PpsFfRetourenLager
	{
		get
		{
			if (_ppsFfRetourenLagerFactory == null)
			{
				_ppsFfRetourenLagerFactory = new PpsFfRetourenLagerFactory(base.Adapter);
			}
			return _ppsFfRetourenLagerFactory;
		}
	}
	
	/// <summary>
	/// Lazy and cached like its neighbours. The type built here matches the property's own return
	/// type exactly.
	/// </summary>
	public PpsFfRetourenLgChargenFactory PpsFfRetourenLgChargen
	{
		get
		{
			if (_ppsFfRetourenLgChargenFactory == null)
			{
				_ppsFfRetourenLgChargenFactory = new PpsFfRetourenLgChargenFactory(base.Adapter);
			}
			return _ppsFfRetourenLgChargenFactory;
		}
	}
	
	/// <summary>
	/// Follows the same check, build, store and return sequence. The store must come before the
	/// return so that later reads find the field set.
	/// </summary>
	public PpsFfRetourenLgSerienNrFactory PpsFfRetourenLgSerienNr
	{
		get
		{
			if (_ppsFfRetourenLgSerienNrFactory == null)
			{
				_ppsFfRetourenLgSerienNrFactory = new PpsFfRetourenLgSerienNrFactory(base.Adapter);
			}
			return _ppsFfRetourenLgSerienNrFactory;
		}
	}
	
	/// <summary>
	/// Cached in _ppsFfRetourenMatFactory and built at most once while that field stays non-null.
	/// </summary>
	public PpsFfRetourenMatFactory PpsFfRetourenMat
	{
		get
		{
			if (_ppsFfRetourenMatFactory == null)
			{
				_ppsFfRetourenMatFactory = new PpsFfRetourenMatFactory(base.Adapter);
			}
			return _ppsFfRetourenMatFactory;
		}
	}
	
	/// <summary>
	/// One factory per MainEntityFactories object, created when this property is first read.
	/// </summary>
	public PpsFfRetourenMatChargenFactory PpsFfRetourenMatChargen
	{
		get
		{
			if (_ppsFfRetourenMatChargenFactory == null)
			{
				_ppsFfRetourenMatChargenFactory = new PpsFfRetourenMatChargenFactory(base.Adapter);
			}
			return _ppsFfRetourenMatChargenFactory;
		}
	}
	
	/// <summary>
	/// The same null check and single construction. The factory keeps the adapter it was given at
	/// creation.
	/// </summary>
	public PpsFfRetourenMatSerienNrFactory PpsFfRetourenMatSerienNr
	{
		get
		{
			if (_ppsFfRetourenMatSerienNrFactory == null)
			{
				_ppsFfRetourenMatSerienNrFactory = new PpsFfRetourenMatSerienNrFactory(base.Adapter);
			}
			return _ppsFfRetourenMatSerienNrFactory;
		}
	}
	
	/// <summary>
	/// Cached in _ppsFfRueckmeldungenFactory, which is a separate field from the one
	/// PpsRueckmeldungen uses. The two properties build distinct factory types and never share an
	/// instance.
	/// </summary>
	public PpsFfRueckmeldungenFactory PpsFfRueckmeldungen
	{
		get
		{
			if (_ppsFfRueckmeldungenFactory == null)
			{
				_ppsFfRueckmeldungenFactory = new PpsFfRueckmeldungenFactory(base.Adapter);
			}
			return _ppsFfRueckmeldungenFactory;
		}
	}
	
	/// <summary>
	/// Lazily built. If base.Adapter hands over an adapter at first access, this factory keeps that
	/// same adapter on every later read.
	/// </summary>
	public PpsFfUpdateprotokollFactory PpsFfUpdateprotokoll
	{
		get
		{
			if (_ppsFfUpdateprotokollFactory == null)
			{
				_ppsFfUpdateprotokollFactory = new PpsFfUpdateprotokollFactory(base.Adapter);
			}
			return _ppsFfUpdateprotokollFactory;
		}
	}
	
	/// <summary>
	/// Built only on demand. Until the first read, _ppsFormelKopfFactory stays null.
	/// </summary>
	public PpsFormelKopfFactory PpsFormelKopf
	{
		get
		{
			if (_ppsFormelKopfFactory == null)
			{
				_ppsFormelKopfFactory = new PpsFormelKopfFactory(base.Adapter);
			}
			return _ppsFormelKopfFactory;
		}
	}
	
	/// <summary>
	/// Cached separately from PpsFormelKopf, so reading one of the two never creates the other.
	/// </summary>
	public PpsFormelPositionenFactory PpsFormelPositionen
	{
		get
		{
			if (_ppsFormelPositionenFactory == null)
			{
				_ppsFormelPositionenFactory = new PpsFormelPositionenFactory(base.Adapter);
			}
			return _ppsFormelPositionenFactory;
		}
	}
	
	/// <summary>
	/// The same pattern. A thrown constructor leaves _ppsGemeinkostensaetzeFactory null for a retry
	/// on the next read.
	/// </summary>
	public PpsGemeinkostensaetzeFactory PpsGemeinkostensaetze
	{
		get
		{
			if (_ppsGemeinkostensaetzeFactory == null)
			{
				_ppsGemeinkostensaetzeFactory = new PpsGemeinkostensaetzeFactory(base.Adapter);
			}
			return _ppsGemeinkostensaetzeFactory;
		}
	}
	
	/// <summary>
	/// Lazily constructed and stored in _ppsKalkAngebotKopfFactory, then returned unchanged on each
	/// read.
	/// </summary>
	public PpsKalkAngebotKopfFactory PpsKalkAngebotKopf
	{
		get
		{
			if (_ppsKalkAngebotKopfFactory == null)
			{
				_ppsKalkAngebotKopfFactory = new PpsKalkAngebotKopfFactory(base.Adapter);
			}
			return _ppsKalkAngebotKopfFactory;
		}
	}
	
	public PpsKalkAngebotPosFactory PpsKalkAngebotPos
	{
		get
		{
			if (_ppsKalkAngebotPosFactory == null)
			{
				_ppsKalkAngebotPosFactory = new PpsKalkAngebotPosFactory(base.Adapter);
			}
			return _ppsKalkAngebotPosFactory;
		}
	}
	
	/// <summary>
	/// Built on first read. The null check is the only guard, so whatever base.Adapter yields at
	/// that moment is passed in.
	/// </summary>
	public PpsKalkBatchKopfFactory PpsKalkBatchKopf
	{
		get
		{
			if (_ppsKalkBatchKopfFactory == null)
			{
				_ppsKalkBatchKopfFactory = new PpsKalkBatchKopfFactory(base.Adapter);
			}
			return _ppsKalkBatchKopfFactory;
		}
	}
	
	public PpsKalkBatchPositionenFactory PpsKalkBatchPositionen
	{
		get
		{
			if (_ppsKalkBatchPositionenFactory == null)
			{
				_ppsKalkBatchPositionenFactory = new PpsKalkBatchPositionenFactory(base.Adapter);
			}
			return _ppsKalkBatchPositionenFactory;
		}
	}
	
	/// <summary>
	/// Cached per instance in _ppsKalkObjektKopfFactory, with its own field and no link to the
	/// other PpsKalkObjekt properties.
	/// </summary>
	public PpsKalkObjektKopfFactory PpsKalkObjektKopf
	{
		get
		{
			if (_ppsKalkObjektKopfFactory == null)
			{
				_ppsKalkObjektKopfFactory = new PpsKalkObjektKopfFactory(base.Adapter);
			}
			return _ppsKalkObjektKopfFactory;
		}
	}
	
	public PpsKalkObjektPlatzhalterFactory PpsKalkObjektPlatzhalter
	{
		get
		{
			if (_ppsKalkObjektPlatzhalterFactory == null)
			{
				_ppsKalkObjektPlatzhalterFactory = new PpsKalkObjektPlatzhalterFactory(base.Adapter);
			}
			return _ppsKalkObjektPlatzhalterFactory;
		}
	}
	
	public PpsKalkObjektPosFactory PpsKalkObjektPos
	{
		get
		{
			if (_ppsKalkObjektPosFactory == null)
			{
				_ppsKalkObjektPosFactory = new PpsKalkObjektPosFactory(base.Adapter);
			}
			return _ppsKalkObjektPosFactory;
		}
	}
	
	/// <summary>
	/// The same pattern. This factory is distinct from the one PpsKalkObjektPos returns.
	/// </summary>
	public PpsKalkObjektPosDetailsFactory PpsKalkObjektPosDetails
	{
		get
		{
			if (_ppsKalkObjektPosDetailsFactory == null)
			{
				_ppsKalkObjektPosDetailsFactory = new PpsKalkObjektPosDetailsFactory(base.Adapter);
			}
			return _ppsKalkObjektPosDetailsFactory;
		}
	}
	
	public PpsKalkObjektSchemaFactory PpsKalkObjektSchema
	{
		get
		{
			if (_ppsKalkObjektSchemaFactory == null)
			{
				_ppsKalkObjektSchemaFactory = new PpsKalkObjektSchemaFactory(base.Adapter);
			}
			return _ppsKalkObjektSchemaFactory;
		}
	}
	
	public PpsKalkObjektSchemaPlatzFactory PpsKalkObjektSchemaPlatz
	{
		get
		{
			if (_ppsKalkObjektSchemaPlatzFactory == null)
			{
				_ppsKalkObjektSchemaPlatzFactory = new PpsKalkObjektSchemaPlatzFactory(base.Adapter);
			}
			return _ppsKalkObjektSchemaPlatzFactory;
		}
	}
	
	/// <summary>
	/// Lazily built and then returned from _ppsKalkSchemaCaptionsFactory on every later read.
	/// </summary>
	public PpsKalkSchemaCaptionsFactory PpsKalkSchemaCaptions
	{
		get
		{
			if (_ppsKalkSchemaCaptionsFactory == null)
			{
				_ppsKalkSchemaCaptionsFactory = new PpsKalkSchemaCaptionsFactory(base.Adapter);
			}
			return _ppsKalkSchemaCaptionsFactory;
		}
	}
	
	public PpsKalkSchemaKopfFactory PpsKalkSchemaKopf
	{
		get
		{
			if (_ppsKalkSchemaKopfFactory == null)
			{
				_ppsKalkSchemaKopfFactory = new PpsKalkSchemaKopfFactory(base.Adapter);
			}
			return _ppsKalkSchemaKopfFactory;
		}
	}
	
	public PpsKalkSchemaPlatzhalterFactory PpsKalkSchemaPlatzhalter
	{
		get
		{
			if (_ppsKalkSchemaPlatzhalterFactory == null)
			{
				_ppsKalkSchemaPlatzhalterFactory = new PpsKalkSchemaPlatzhalterFactory(base.Adapter);
			}
			return _ppsKalkSchemaPlatzhalterFactory;
		}
	}
	
	public PpsKalkSchemaPosFactory PpsKalkSchemaPos
	{
		get
		{
			if (_ppsKalkSchemaPosFactory == null)
			{
				_ppsKalkSchemaPosFactory = new PpsKalkSchemaPosFactory(base.Adapter);
			}
			return _ppsKalkSchemaPosFactory;
		}
	}
	
	/// <summary>
	/// Built from base.Adapter on first read and cached in _ppsKalkulationenFactory.
	/// </summary>
	public PpsKalkulationenFactory PpsKalkulationen
	{
		get
		{
			if (_ppsKalkulationenFactory == null)
			{
				_ppsKalkulationenFactory = new PpsKalkulationenFactory(base.Adapter);
			}
			return _ppsKalkulationenFactory;
		}
	}
	
	public PpsKapGruppenFactory PpsKapGruppen
	{
		get
		{
			if (_ppsKapGruppenFactory == null)
			{
				_ppsKapGruppenFactory = new PpsKapGruppenFactory(base.Adapter);
			}
			return _ppsKapGruppenFactory;
		}
	}
	
	public PpsKapGruppenRessourcenFactory PpsKapGruppenRessourcen
	{
		get
		{
			if (_ppsKapGruppenRessourcenFactory == null)
			{
				_ppsKapGruppenRessourcenFactory = new PpsKapGruppenRessourcenFactory(base.Adapter);
			}
			return _ppsKapGruppenRessourcenFactory;
		}
	}
	
	/// <summary>
	/// Cached in _ppsKonverterFactory. PpsKonverterLog and PpsKonverterZuordnung each keep their
	/// own separate instance.
	/// </summary>
	public PpsKonverterFactory PpsKonverter
	{
		get
		{
			if (_ppsKonverterFactory == null)
			{
				_ppsKonverterFactory = new PpsKonverterFactory(base.Adapter);
			}
			return _ppsKonverterFactory;
		}
	}
	
	public PpsKonverterLogFactory PpsKonverterLog
	{
		get
		{
			if (_ppsKonverterLogFactory == null)
			{
				_ppsKonverterLogFactory = new PpsKonverterLogFactory(base.Adapter);
			}
			return _ppsKonverterLogFactory;
		}
	}
	
	public PpsKonverterZuordnungFactory PpsKonverterZuordnung
	{
		get
		{
			if (_ppsKonverterZuordnungFactory == null)
			{
				_ppsKonverterZuordnungFactory = new PpsKonverterZuordnungFactory(base.Adapter);
			}
			return _ppsKonverterZuordnungFactory;
		}
	}
	
	/// <summary>
	/// Lazy and cached. Its null check reads only _ppsRessourcenAGPositionenFactory.
	/// </summary>
	public PpsRessourcenAGPositionenFactory PpsRessourcenAGPositionen
	{
		get
		{
			if (_ppsRessourcenAGPositionenFactory == null)
			{
				_ppsRessourcenAGPositionenFactory = new PpsRessourcenAGPositionenFactory(base.Adapter);
			}
			return _ppsRessourcenAGPositionenFactory;
		}
	}
	
	public PpsRessourcenbelegungFactory PpsRessourcenbelegung
	{
		get
		{
			if (_ppsRessourcenbelegungFactory == null)
			{
				_ppsRessourcenbelegungFactory = new PpsRessourcenbelegungFactory(base.Adapter);
			}
			return _ppsRessourcenbelegungFactory;
		}
	}
	
	public PpsRessourcenkopfFactory PpsRessourcenkopf
	{
		get
		{
			if (_ppsRessourcenkopfFactory == null)
			{
				_ppsRessourcenkopfFactory = new PpsRessourcenkopfFactory(base.Adapter);
			}
			return _ppsRessourcenkopfFactory;
		}
	}
	
	public PpsRessourcenPositionenFactory PpsRessourcenPositionen
	{
		get
		{
			if (_ppsRessourcenPositionenFactory == null)
			{
				_ppsRessourcenPositionenFactory = new PpsRessourcenPositionenFactory(base.Adapter);
			}
			return _ppsRessourcenPositionenFactory;
		}
	}
	
	/// <summary>
	/// Cached in _ppsRueckmeldungenFactory. It is a different factory type from
	/// PpsFfRueckmeldungen, with no shared state between them.
	/// </summary>
	public PpsRueckmeldungenFactory PpsRueckmeldungen
	{
		get
		{
			if (_ppsRueckmeldungenFactory == null)
			{
				_ppsRueckmeldungenFactory = new PpsRueckmeldungenFactory(base.Adapter);
			}
			return _ppsRueckmeldungenFactory;
		}
	}
	
	public PpsRueckmeldungenChargenFactory PpsRueckmeldungenChargen
	{
		get
		{
			if (_ppsRueckmeldungenChargenFactory == null)
			{
				_ppsRueckmeldungenChargenFactory = new PpsRueckmeldungenChargenFactory(base.Adapter);
			}
			return _ppsRueckmeldungenChargenFactory;
		}
	}
	
	/// <summary>
	/// Built on first read, then reused. PpsRueckmeldungenFibuLog keeps its own separate instance.
	/// </summary>
	public PpsRueckmeldungenFibuFactory PpsRueckmeldungenFibu
	{
		get
		{
			if (_ppsRueckmeldungenFibuFactory == null)
			{
				_ppsRueckmeldungenFibuFactory = new PpsRueckmeldungenFibuFactory(base.Adapter);
			}
			return _ppsRueckmeldungenFibuFactory;
		}
	}
	
	public PpsRueckmeldungenFibuLogFactory PpsRueckmeldungenFibuLog
	{
		get
		{
			if (_ppsRueckmeldungenFibuLogFactory == null)
			{
				_ppsRueckmeldungenFibuLogFactory = new PpsRueckmeldungenFibuLogFactory(base.Adapter);
			}
			return _ppsRueckmeldungenFibuLogFactory;
		}
	}
	
	public PpsRueckmeldungenLagerFactory PpsRueckmeldungenLager
	{
		get
		{
			if (_ppsRueckmeldungenLagerFactory == null)
			{
				_ppsRueckmeldungenLagerFactory = new PpsRueckmeldungenLagerFactory(base.Adapter);
			}
			return _ppsRueckmeldungenLagerFactory;
		}
	}
	
	public PpsRueckmeldungenSerienNrFactory PpsRueckmeldungenSerienNr
	{
		get
		{
			if (_ppsRueckmeldungenSerienNrFactory == null)
			{
				_ppsRueckmeldungenSerienNrFactory = new PpsRueckmeldungenSerienNrFactory(base.Adapter);
			}
			return _ppsRueckmeldungenSerienNrFactory;
		}
	}
	
	public PpsRueckmeldungenSplitFactory PpsRueckmeldungenSplit
	{
		get
		{
			if (_ppsRueckmeldungenSplitFactory == null)
			{
				_ppsRueckmeldungenSplitFactory = new PpsRueckmeldungenSplitFactory(base.Adapter);
			}
			return _ppsRueckmeldungenSplitFactory;
		}
	}
	
	/// <summary>
	/// The same lazy pattern. _ppsSchichtkalenderFactory stays null until this getter first runs.
	/// </summary>
	public PpsSchichtkalenderFactory PpsSchichtkalender
	{
		get
		{
			if (_ppsSchichtkalenderFactory == null)
			{
				_ppsSchichtkalenderFactory = new PpsSchichtkalenderFactory(base.Adapter);
			}
			return _ppsSchichtkalenderFactory;
		}
	}
	
	public PpsSchichtmodelleFactory PpsSchichtmodelle
	{
		get
		{
			if (_ppsSchichtmodelleFactory == null)
			{
				_ppsSchichtmodelleFactory = new PpsSchichtmodelleFactory(base.Adapter);
			}
			return _ppsSchichtmodelleFactory;
		}
	}
	
	public PpsSchichtmodelleIntervalleFactory PpsSchichtmodelleIntervalle
	{
		get
		{
			if (_ppsSchichtmodelleIntervalleFactory == null)
			{
				_ppsSchichtmodelleIntervalleFactory = new PpsSchichtmodelleIntervalleFactory(base.Adapter);
			}
			return _ppsSchichtmodelleIntervalleFactory;
		}
	}
	
	/// <summary>
	/// Cached in _ppsSchichtplanFactory, independent of PpsSchichtplanSonderschicht's field.
	/// </summary>
	public PpsSchichtplanFactory PpsSchichtplan
	{
		get
		{
			if (_ppsSchichtplanFactory == null)
			{
				_ppsSchichtplanFactory = new PpsSchichtplanFactory(base.Adapter);
			}
			return _ppsSchichtplanFactory;
		}
	}
	
	public PpsSchichtplanSonderschichtFactory PpsSchichtplanSonderschicht
	{
		get
		{
			if (_ppsSchichtplanSonderschichtFactory == null)
			{
				_ppsSchichtplanSonderschichtFactory = new PpsSchichtplanSonderschichtFactory(base.Adapter);
			}
			return _ppsSchichtplanSonderschichtFactory;
		}
	}
	
	public PpsSeriennummernZuordnungFactory PpsSeriennummernZuordnung
	{
		get
		{
			if (_ppsSeriennummernZuordnungFactory == null)
			{
				_ppsSeriennummernZuordnungFactory = new PpsSeriennummernZuordnungFactory(base.Adapter);
			}
			return _ppsSeriennummernZuordnungFactory;
		}
	}
	
	/// <summary>
	/// Lazily created with base.Adapter and then returned from the cache.
	/// </summary>
	public PpsStatArtikelFactory PpsStatArtikel
	{
		get
		{
			if (_ppsStatArtikelFactory == null)
			{
				_ppsStatArtikelFactory = new PpsStatArtikelFactory(base.Adapter);
			}
			return _ppsStatArtikelFactory;
		}
	}
	
	public PpsStillstandsbegruendungenFactory PpsStillstandsbegruendungen
	{
		get
		{
			if (_ppsStillstandsbegruendungenFactory == null)
			{
				_ppsStillstandsbegruendungenFactory = new PpsStillstandsbegruendungenFactory(base.Adapter);
			}
			return _ppsStillstandsbegruendungenFactory;
		}
	}
	
	/// <summary>
	/// Built on first read. Each PpsStlImport property has its own field, so reading one builds
	/// only that factory.
	/// </summary>
	public PpsStlImportArbeitsplanKopfFactory PpsStlImportArbeitsplanKopf
	{
		get
		{
			if (_ppsStlImportArbeitsplanKopfFactory == null)
			{
				_ppsStlImportArbeitsplanKopfFactory = new PpsStlImportArbeitsplanKopfFactory(base.Adapter);
			}
			return _ppsStlImportArbeitsplanKopfFactory;
		}
	}
	
	public PpsStlImportArbeitsplanPosFactory PpsStlImportArbeitsplanPos
	{
		get
		{
			if (_ppsStlImportArbeitsplanPosFactory == null)
			{
				_ppsStlImportArbeitsplanPosFactory = new PpsStlImportArbeitsplanPosFactory(base.Adapter);
			}
			return _ppsStlImportArbeitsplanPosFactory;
		}
	}
	
	/// <summary>
	/// Cached in _ppsStlImportClassCopyFactory. The Key and Table variants below keep separate
	/// fields and instances.
	/// </summary>
	public PpsStlImportClassCopyFactory PpsStlImportClassCopy
	{
		get
		{
			if (_ppsStlImportClassCopyFactory == null)
			{
				_ppsStlImportClassCopyFactory = new PpsStlImportClassCopyFactory(base.Adapter);
			}
			return _ppsStlImportClassCopyFactory;
		}
	}
	
	public PpsStlImportClassCopyKeyFactory PpsStlImportClassCopyKey
	{
		get
		{
			if (_ppsStlImportClassCopyKeyFactory == null)
			{
				_ppsStlImportClassCopyKeyFactory = new PpsStlImportClassCopyKeyFactory(base.Adapter);
			}
			return _ppsStlImportClassCopyKeyFactory;
		}
	}
	
	public PpsStlImportClassCopyTableFactory PpsStlImportClassCopyTable
	{
		get
		{
			if (_ppsStlImportClassCopyTableFactory == null)
			{
				_ppsStlImportClassCopyTableFactory = new PpsStlImportClassCopyTableFactory(base.Adapter);
			}
			return _ppsStlImportClassCopyTableFactory;
		}
	}
	
	public PpsStlImportFaHistorieFactory PpsStlImportFaHistorie
	{
		get
		{
			if (_ppsStlImportFaHistorieFactory == null)
			{
				_ppsStlImportFaHistorieFactory = new PpsStlImportFaHistorieFactory(base.Adapter);
			}
			return _ppsStlImportFaHistorieFactory;
		}
	}
	
	public PpsStlImportKopfFactory PpsStlImportKopf
	{
		get
		{
			if (_ppsStlImportKopfFactory == null)
			{
				_ppsStlImportKopfFactory = new PpsStlImportKopfFactory(base.Adapter);
			}
			return _ppsStlImportKopfFactory;
		}
	}
	
	public PpsStlImportPosFactory PpsStlImportPos
	{
		get
		{
			if (_ppsStlImportPosFactory == null)
			{
				_ppsStlImportPosFactory = new PpsStlImportPosFactory(base.Adapter);
			}
			return _ppsStlImportPosFactory;
		}
	}
	
	/// <summary>
	/// Same check, build, store and return sequence as every other property here.
	/// </summary>
	public PpsSysStatusFactory PpsSysStatus
	{
		get
		{
			if (_ppsSysStatusFactory == null)
			{
				_ppsSysStatusFactory = new PpsSysStatusFactory(base.Adapter);
			}
			return _ppsSysStatusFactory;
		}
	}
	
	/// <summary>
	/// Cached in _ppsWerkzeugeFactory and built at most once while that field is non-null.
	/// </summary>
	public PpsWerkzeugeFactory PpsWerkzeuge
	{
		get
		{
			if (_ppsWerkzeugeFactory == null)
			{
				_ppsWerkzeugeFactory = new PpsWerkzeugeFactory(base.Adapter);
			}
			return _ppsWerkzeugeFactory;
		}
	}
	
	/// <summary>
	/// The last factory in this part of the class follows the identical lazy pattern: first read
	/// builds a PreislistenFactory from base.Adapter, and later reads return it.
	/// </summary>
	public PreislistenFactory Preislisten
	{
		get
		{
			if (_preislistenFactory == null)
			{
				// Assigned only when _preislistenFactory was null. A constructor failure leaves it
				// null for the next attempt.
				_preislistenFactory = new PreislistenFactory(base.Adapter);
			}
			// Returns the cached instance, so callers holding the value from an earlier read share
			// its state with callers reading it now.
			return _preislistenFactory;
		}
	}
}
