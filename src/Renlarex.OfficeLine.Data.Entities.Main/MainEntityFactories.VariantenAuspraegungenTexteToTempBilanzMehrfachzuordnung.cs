/*
 * Gives MainEntityFactories one property per entity factory, each creating its factory on first
 * read and caching it in a private field. Every getter passes the class's Adapter to the factory
 * constructor, so each factory gets the Adapter value current at its own first read. No getter
 * reads another property, so the properties may be used in any order. A factory whose property is
 * never read is never constructed.
 */
using Renlarex.OfficeLine.Data.Entities.Main.DataFactories;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	public partial class MainEntityFactories : EntityAdapterProvider
	{
        /// <summary>
        /// The getter relies on the ?? operator. While the field is null, the right side runs, the
        /// assignment stores the new factory, and the assignment's value becomes the result. Once
        /// the field is set, the right side is skipped, so Adapter is not read again. Trace: the
        /// first read builds instance A, stores it and returns it; the second read finds A in the
        /// field and returns the same reference.
        /// </summary>
        public VariantenAuspraegungenTexteFactory VariantenAuspraegungenTexte { get { return _variantenAuspraegungenTexteFactory ?? (_variantenAuspraegungenTexteFactory = new VariantenAuspraegungenTexteFactory(Adapter)); } }
        /// <summary>
        /// A constructor never yields null, so after a successful first read the field stays
        /// non-null. From then on, every read of this property comes down to one field check.
        /// </summary>
        public VariantenTexteFactory VariantenTexte { get { return _variantenTexteFactory ?? (_variantenTexteFactory = new VariantenTexteFactory(Adapter)); } }
        /// <summary>
        /// If the factory constructor throws, the assignment never happens and the field stays
        /// null. The exception reaches the caller, and the next read tries construction again with
        /// whatever Adapter returns at that moment.
        /// </summary>
        public VerpackungenFactory Verpackungen { get { return _verpackungenFactory ?? (_verpackungenFactory = new VerpackungenFactory(Adapter)); } }
        public VerpackungenInhaltsstoffeFactory VerpackungenInhaltsstoffe { get { return _verpackungenInhaltsstoffeFactory ?? (_verpackungenInhaltsstoffeFactory = new VerpackungenInhaltsstoffeFactory(Adapter)); } }
        /// <summary>
        /// Adapter is passed only on the first successful read. If the value Adapter returns
        /// changes later, this getter still returns the factory built with the earlier value; it
        /// does not build a new one.
        /// </summary>
        public VersandBelegeVKBelegeFactory VersandBelegeVKBelege { get { return _versandBelegeVKBelegeFactory ?? (_versandBelegeVKBelegeFactory = new VersandBelegeVKBelegeFactory(Adapter)); } }
        public VertreterFactory Vertreter { get { return _vertreterFactory ?? (_vertreterFactory = new VertreterFactory(Adapter)); } }
        /// <summary>
        /// The field name is the property name with a leading underscore, the first character
        /// lowered and Factory appended. For example, VKBelegarten maps to _vKBelegartenFactory;
        /// only the first letter changes case.
        /// </summary>
        public VKBelegartenFactory VKBelegarten { get { return _vKBelegartenFactory ?? (_vKBelegartenFactory = new VKBelegartenFactory(Adapter)); } }
        /// <summary>
        /// VKBelegeFactory and the VKBelege... factories that follow each use their own field.
        /// Reading VKBelege does not create VKBelegePositionenFactory, VKBelegeSteuernFactory or
        /// any other of them; each is built only when its own property is read.
        /// </summary>
        public VKBelegeFactory VKBelege { get { return _vKBelegeFactory ?? (_vKBelegeFactory = new VKBelegeFactory(Adapter)); } }
        public VKBelegePositionenFactory VKBelegePositionen { get { return _vKBelegePositionenFactory ?? (_vKBelegePositionenFactory = new VKBelegePositionenFactory(Adapter)); } }
        public VKBelegePositionenChargenFactory VKBelegePositionenChargen { get { return _vKBelegePositionenChargenFactory ?? (_vKBelegePositionenChargenFactory = new VKBelegePositionenChargenFactory(Adapter)); } }
        public VKBelegePositionenLagerFactory VKBelegePositionenLager { get { return _vKBelegePositionenLagerFactory ?? (_vKBelegePositionenLagerFactory = new VKBelegePositionenLagerFactory(Adapter)); } }
        public VKBelegePositionenLieferinfoFactory VKBelegePositionenLieferinfo { get { return _vKBelegePositionenLieferinfoFactory ?? (_vKBelegePositionenLieferinfoFactory = new VKBelegePositionenLieferinfoFactory(Adapter)); } }
        public VKBelegePositionenReferenzFactory VKBelegePositionenReferenz { get { return _vKBelegePositionenReferenzFactory ?? (_vKBelegePositionenReferenzFactory = new VKBelegePositionenReferenzFactory(Adapter)); } }
        public VKBelegePositionenSerienNrFactory VKBelegePositionenSerienNr { get { return _vKBelegePositionenSerienNrFactory ?? (_vKBelegePositionenSerienNrFactory = new VKBelegePositionenSerienNrFactory(Adapter)); } }
        public VKBelegeStaffelrabatteFactory VKBelegeStaffelrabatte { get { return _vKBelegeStaffelrabatteFactory ?? (_vKBelegeStaffelrabatteFactory = new VKBelegeStaffelrabatteFactory(Adapter)); } }
        public VKBelegeSteuernFactory VKBelegeSteuern { get { return _vKBelegeSteuernFactory ?? (_vKBelegeSteuernFactory = new VKBelegeSteuernFactory(Adapter)); } }
        public VKBelegeStuecklistenFactory VKBelegeStuecklisten { get { return _vKBelegeStuecklistenFactory ?? (_vKBelegeStuecklistenFactory = new VKBelegeStuecklistenFactory(Adapter)); } }
        /// <summary>
        /// VKBelegeVorgaenge and VKVorgaenge have different types and different fields, so reading
        /// one never fills or replaces the other's cached instance.
        /// </summary>
        public VKBelegeVorgaengeFactory VKBelegeVorgaenge { get { return _vKBelegeVorgaengeFactory ?? (_vKBelegeVorgaengeFactory = new VKBelegeVorgaengeFactory(Adapter)); } }
        public VKBelegeZKDFactory VKBelegeZKD { get { return _vKBelegeZKDFactory ?? (_vKBelegeZKDFactory = new VKBelegeZKDFactory(Adapter)); } }
        public VKBelegeZuschlaegeFactory VKBelegeZuschlaege { get { return _vKBelegeZuschlaegeFactory ?? (_vKBelegeZuschlaegeFactory = new VKBelegeZuschlaegeFactory(Adapter)); } }
        public VKVorgaengeFactory VKVorgaenge { get { return _vKVorgaengeFactory ?? (_vKVorgaengeFactory = new VKVorgaengeFactory(Adapter)); } }
        public VKVorgaengePositionenFactory VKVorgaengePositionen { get { return _vKVorgaengePositionenFactory ?? (_vKVorgaengePositionenFactory = new VKVorgaengePositionenFactory(Adapter)); } }
        /// <summary>
        /// Names that begin with several capitals keep all but the first. VStVerguetungA uses
        /// _vStVerguetungAFactory and VStVerguetungOpA uses _vStVerguetungOpAFactory, so a new
        /// field must follow this exact casing to pair with its property.
        /// </summary>
        public VStVerguetungAFactory VStVerguetungA { get { return _vStVerguetungAFactory ?? (_vStVerguetungAFactory = new VStVerguetungAFactory(Adapter)); } }
        public VStVerguetungOpAFactory VStVerguetungOpA { get { return _vStVerguetungOpAFactory ?? (_vStVerguetungOpAFactory = new VStVerguetungOpAFactory(Adapter)); } }
        public VWProtokollFactory VWProtokoll { get { return _vWProtokollFactory ?? (_vWProtokollFactory = new VWProtokollFactory(Adapter)); } }
        public VWProtokollDetailFactory VWProtokollDetail { get { return _vWProtokollDetailFactory ?? (_vWProtokollDetailFactory = new VWProtokollDetailFactory(Adapter)); } }
        public VWProtokollKopfFactory VWProtokollKopf { get { return _vWProtokollKopfFactory ?? (_vWProtokollKopfFactory = new VWProtokollKopfFactory(Adapter)); } }
        public VWProtokollPositionenFactory VWProtokollPositionen { get { return _vWProtokollPositionenFactory ?? (_vWProtokollPositionenFactory = new VWProtokollPositionenFactory(Adapter)); } }
        /// <summary>
        /// In every getter, the declared return type and the constructed type are the same class:
        /// the property name followed by Factory. No getter hands out a base type or an instance
        /// shared with another property.
        /// </summary>
        public WaehrungenFactory Waehrungen { get { return _waehrungenFactory ?? (_waehrungenFactory = new WaehrungenFactory(Adapter)); } }
        public WaehrungenKurseFactory WaehrungenKurse { get { return _waehrungenKurseFactory ?? (_waehrungenKurseFactory = new WaehrungenKurseFactory(Adapter)); } }
        public WdhVertragFactory WdhVertrag { get { return _wdhVertragFactory ?? (_wdhVertragFactory = new WdhVertragFactory(Adapter)); } }
        public WebshopArtikeltexteFactory WebshopArtikeltexte { get { return _webshopArtikeltexteFactory ?? (_webshopArtikeltexteFactory = new WebshopArtikeltexteFactory(Adapter)); } }
        public WebshopGrundlagenFactory WebshopGrundlagen { get { return _webshopGrundlagenFactory ?? (_webshopGrundlagenFactory = new WebshopGrundlagenFactory(Adapter)); } }
        public WebshopKatalogArtikelFactory WebshopKatalogArtikel { get { return _webshopKatalogArtikelFactory ?? (_webshopKatalogArtikelFactory = new WebshopKatalogArtikelFactory(Adapter)); } }
        public WebshopKategorienFactory WebshopKategorien { get { return _webshopKategorienFactory ?? (_webshopKategorienFactory = new WebshopKategorienFactory(Adapter)); } }
        public WebshopLaenderFactory WebshopLaender { get { return _webshopLaenderFactory ?? (_webshopLaenderFactory = new WebshopLaenderFactory(Adapter)); } }
        public WebshopMengeneinheitenFactory WebshopMengeneinheiten { get { return _webshopMengeneinheitenFactory ?? (_webshopMengeneinheitenFactory = new WebshopMengeneinheitenFactory(Adapter)); } }
        public WebshopPreislistenKundengruppenFactory WebshopPreislistenKundengruppen { get { return _webshopPreislistenKundengruppenFactory ?? (_webshopPreislistenKundengruppenFactory = new WebshopPreislistenKundengruppenFactory(Adapter)); } }
        public WebshopPreislistenRabatteFactory WebshopPreislistenRabatte { get { return _webshopPreislistenRabatteFactory ?? (_webshopPreislistenRabatteFactory = new WebshopPreislistenRabatteFactory(Adapter)); } }
        /// <summary>
        /// WebshopProtokolle and WebshopProtokolleMeldungen each read and write only their own
        /// field. Overlapping names never lead to one shared object, and reading one does not
        /// create the other.
        /// </summary>
        public WebshopProtokolleFactory WebshopProtokolle { get { return _webshopProtokolleFactory ?? (_webshopProtokolleFactory = new WebshopProtokolleFactory(Adapter)); } }
        public WebshopProtokolleMeldungenFactory WebshopProtokolleMeldungen { get { return _webshopProtokolleMeldungenFactory ?? (_webshopProtokolleMeldungenFactory = new WebshopProtokolleMeldungenFactory(Adapter)); } }
        public WebshopSprachenFactory WebshopSprachen { get { return _webshopSprachenFactory ?? (_webshopSprachenFactory = new WebshopSprachenFactory(Adapter)); } }
        public WebshopZuordnungenFactory WebshopZuordnungen { get { return _webshopZuordnungenFactory ?? (_webshopZuordnungenFactory = new WebshopZuordnungenFactory(Adapter)); } }
        /// <summary>
        /// Repeated reads on the same MainEntityFactories object return the same reference. Any
        /// state a caller leaves on the returned factory is therefore still there for the next
        /// caller of that property.
        /// </summary>
        public WiedervorlagenFactory Wiedervorlagen { get { return _wiedervorlagenFactory ?? (_wiedervorlagenFactory = new WiedervorlagenFactory(Adapter)); } }
        public WiedervorlagenVertreterFactory WiedervorlagenVertreter { get { return _wiedervorlagenVertreterFactory ?? (_wiedervorlagenVertreterFactory = new WiedervorlagenVertreterFactory(Adapter)); } }
        public WorkflowConditionsFactory WorkflowConditions { get { return _workflowConditionsFactory ?? (_workflowConditionsFactory = new WorkflowConditionsFactory(Adapter)); } }
        public WorkflowRulesFactory WorkflowRules { get { return _workflowRulesFactory ?? (_workflowRulesFactory = new WorkflowRulesFactory(Adapter)); } }
        /// <summary>
        /// The fields belong to each MainEntityFactories object. Reading Zahlungen through two such
        /// objects yields two separate factories, each built with its own object's Adapter.
        /// </summary>
        public ZahlungenFactory Zahlungen { get { return _zahlungenFactory ?? (_zahlungenFactory = new ZahlungenFactory(Adapter)); } }
        public ZahlungenOpFactory ZahlungenOp { get { return _zahlungenOpFactory ?? (_zahlungenOpFactory = new ZahlungenOpFactory(Adapter)); } }
        public ZahlungenStapelFactory ZahlungenStapel { get { return _zahlungenStapelFactory ?? (_zahlungenStapelFactory = new ZahlungenStapelFactory(Adapter)); } }
        public ZahlungenVorschlaegeFactory ZahlungenVorschlaege { get { return _zahlungenVorschlaegeFactory ?? (_zahlungenVorschlaegeFactory = new ZahlungenVorschlaegeFactory(Adapter)); } }
        public ZahlungskonditionenFactory Zahlungskonditionen { get { return _zahlungskonditionenFactory ?? (_zahlungskonditionenFactory = new ZahlungskonditionenFactory(Adapter)); } }
        /// <summary>
        /// Creating every factory up front would run each constructor even when its property is
        /// never read. With this form, only the factories that are actually requested cost a
        /// constructor call.
        /// </summary>
        public ZessionareFactory Zessionare { get { return _zessionareFactory ?? (_zessionareFactory = new ZessionareFactory(Adapter)); } }
        public ZubehoergruppenFactory Zubehoergruppen { get { return _zubehoergruppenFactory ?? (_zubehoergruppenFactory = new ZubehoergruppenFactory(Adapter)); } }
        public ZusammenfassendeMeldungFactory ZusammenfassendeMeldung { get { return _zusammenfassendeMeldungFactory ?? (_zusammenfassendeMeldungFactory = new ZusammenfassendeMeldungFactory(Adapter)); } }
        public ZuschlagsartenFactory Zuschlagsarten { get { return _zuschlagsartenFactory ?? (_zuschlagsartenFactory = new ZuschlagsartenFactory(Adapter)); } }
        public ZuschlagsartenDetailsFactory ZuschlagsartenDetails { get { return _zuschlagsartenDetailsFactory ?? (_zuschlagsartenDetailsFactory = new ZuschlagsartenDetailsFactory(Adapter)); } }
        public ZuschlagsartenGruppenFactory ZuschlagsartenGruppen { get { return _zuschlagsartenGruppenFactory ?? (_zuschlagsartenGruppenFactory = new ZuschlagsartenGruppenFactory(Adapter)); } }
        /// <summary>
        /// The Temp... properties use the same lazy pattern as the names above them. They sit after
        /// ZuschlagsartenGruppen rather than in alphabetical place, and nothing in any getter
        /// depends on where a property is declared.
        /// </summary>
        public TempAbfArtGrpListeSortiertFactory TempAbfArtGrpListeSortiert { get { return _tempAbfArtGrpListeSortiertFactory ?? (_tempAbfArtGrpListeSortiertFactory = new TempAbfArtGrpListeSortiertFactory(Adapter)); } }
        public TempAbfMainErfassungZuschlagFactory TempAbfMainErfassungZuschlag { get { return _tempAbfMainErfassungZuschlagFactory ?? (_tempAbfMainErfassungZuschlagFactory = new TempAbfMainErfassungZuschlagFactory(Adapter)); } }
        public TempAkzNebensatzFactory TempAkzNebensatz { get { return _tempAkzNebensatzFactory ?? (_tempAkzNebensatzFactory = new TempAkzNebensatzFactory(Adapter)); } }
        public TempAnlagenAfAFactory TempAnlagenAfA { get { return _tempAnlagenAfAFactory ?? (_tempAnlagenAfAFactory = new TempAnlagenAfAFactory(Adapter)); } }
        public TempAnlagenAfAMinMaxFactory TempAnlagenAfAMinMax { get { return _tempAnlagenAfAMinMaxFactory ?? (_tempAnlagenAfAMinMaxFactory = new TempAnlagenAfAMinMaxFactory(Adapter)); } }
        public TempAnlagenspiegelFactory TempAnlagenspiegel { get { return _tempAnlagenspiegelFactory ?? (_tempAnlagenspiegelFactory = new TempAnlagenspiegelFactory(Adapter)); } }
        public TempArtikelPlanungPeriodenFactory TempArtikelPlanungPerioden { get { return _tempArtikelPlanungPeriodenFactory ?? (_tempArtikelPlanungPeriodenFactory = new TempArtikelPlanungPeriodenFactory(Adapter)); } }
        public TempArtikelPlanungPrintFactory TempArtikelPlanungPrint { get { return _tempArtikelPlanungPrintFactory ?? (_tempArtikelPlanungPrintFactory = new TempArtikelPlanungPrintFactory(Adapter)); } }
        public TempAzvProtokollFactory TempAzvProtokoll { get { return _tempAzvProtokollFactory ?? (_tempAzvProtokollFactory = new TempAzvProtokollFactory(Adapter)); } }
        /// <summary>
        /// TempBilanz and the TempBilanz... properties after it do not depend on one another.
        /// Reading TempBilanzFehler or TempBilanzKontenNachweis first neither needs nor creates the
        /// TempBilanz factory.
        /// </summary>
        public TempBilanzFactory TempBilanz { get { return _tempBilanzFactory ?? (_tempBilanzFactory = new TempBilanzFactory(Adapter)); } }
        public TempBilanzBereicheFactory TempBilanzBereiche { get { return _tempBilanzBereicheFactory ?? (_tempBilanzBereicheFactory = new TempBilanzBereicheFactory(Adapter)); } }
        public TempBilanzDefinitionFactory TempBilanzDefinition { get { return _tempBilanzDefinitionFactory ?? (_tempBilanzDefinitionFactory = new TempBilanzDefinitionFactory(Adapter)); } }
        public TempBilanzFehlerFactory TempBilanzFehler { get { return _tempBilanzFehlerFactory ?? (_tempBilanzFehlerFactory = new TempBilanzFehlerFactory(Adapter)); } }
        public TempBilanzKontenNachweisFactory TempBilanzKontenNachweis { get { return _tempBilanzKontenNachweisFactory ?? (_tempBilanzKontenNachweisFactory = new TempBilanzKontenNachweisFactory(Adapter)); } }
        /// <summary>
        /// To add another factory in the same way, declare a field of the factory type named by the
        /// rule above. Then add a property in this form whose getter passes Adapter to the
        /// constructor and assigns the result to that field.
        /// </summary>
        public TempBilanzMehrfachzuordnungFactory TempBilanzMehrfachzuordnung { get { return _tempBilanzMehrfachzuordnungFactory ?? (_tempBilanzMehrfachzuordnungFactory = new TempBilanzMehrfachzuordnungFactory(Adapter)); } }
    }
}
