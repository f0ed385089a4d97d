using System;
using System.Text;
using Renlarex.OfficeLine.Data;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Represents a data instance for the entity 'ArchivVKStuecklisten'.
    /// </summary>
    [Serializable]
    public class ArchivVKStuecklistenItem : Renlarex.OfficeLine.Data.EntityItem
    {
        #region Internal

        /// <summary>
        /// Legt den Wert des Feldes AenderungsNr fest oder gibt diesen zurück.
        /// </summary>
        public const string AenderungsNrFieldID = "AenderungsNr";

        /// <summary>
        /// Legt den Wert des Feldes BelPosStID fest oder gibt diesen zurück.
        /// </summary>
        public const string BelPosStIDFieldID = "BelPosStID";

        /// <summary>
        /// Legt den Wert des Feldes Mandant fest oder gibt diesen zurück.
        /// </summary>
        public const string MandantFieldID = "Mandant";

        /// <summary>
        /// Legt den Wert des Feldes BelPosID fest oder gibt diesen zurück.
        /// </summary>
        public const string BelPosIDFieldID = "BelPosID";

        /// <summary>
        /// Legt den Wert des Feldes BelID fest oder gibt diesen zurück.
        /// </summary>
        public const string BelIDFieldID = "BelID";

        /// <summary>
        /// Legt den Wert des Feldes VorPosStID fest oder gibt diesen zurück.
        /// </summary>
        public const string VorPosStIDFieldID = "VorPosStID";

        /// <summary>
        /// Legt den Wert des Feldes Referenz fest oder gibt diesen zurück.
        /// </summary>
        public const string ReferenzFieldID = "Referenz";

        /// <summary>
        /// Legt den Wert des Feldes Artikelnummer fest oder gibt diesen zurück.
        /// </summary>
        public const string ArtikelnummerFieldID = "Artikelnummer";

        /// <summary>
        /// Legt den Wert des Feldes AuspraegungID fest oder gibt diesen zurück.
        /// </summary>
        public const string AuspraegungIDFieldID = "AuspraegungID";

        /// <summary>
        /// Legt den Wert des Feldes StuecklistenTyp fest oder gibt diesen zurück.
        /// </summary>
        public const string StuecklistenTypFieldID = "StuecklistenTyp";

        /// <summary>
        /// Legt den Wert des Feldes Nachweispflicht fest oder gibt diesen zurück.
        /// </summary>
        public const string NachweispflichtFieldID = "Nachweispflicht";

        /// <summary>
        /// Legt den Wert des Feldes Artikelgruppe fest oder gibt diesen zurück.
        /// </summary>
        public const string ArtikelgruppeFieldID = "Artikelgruppe";

        /// <summary>
        /// Legt den Wert des Feldes Hauptartikelgruppe fest oder gibt diesen zurück.
        /// </summary>
        public const string HauptartikelgruppeFieldID = "Hauptartikelgruppe";

        /// <summary>
        /// Legt den Wert des Feldes Vaterartikelgruppe fest oder gibt diesen zurück.
        /// </summary>
        public const string VaterartikelgruppeFieldID = "Vaterartikelgruppe";

        /// <summary>
        /// Legt den Wert des Feldes Bezeichnung1 fest oder gibt diesen zurück.
        /// </summary>
        public const string Bezeichnung1FieldID = "Bezeichnung1";

        /// <summary>
        /// Legt den Wert des Feldes Bezeichnung2 fest oder gibt diesen zurück.
        /// </summary>
        public const string Bezeichnung2FieldID = "Bezeichnung2";

        /// <summary>
        /// Legt den Wert des Feldes Steuercode fest oder gibt diesen zurück.
        /// </summary>
        public const string SteuercodeFieldID = "Steuercode";

        /// <summary>
        /// Legt den Wert des Feldes Steuerklasse fest oder gibt diesen zurück.
        /// </summary>
        public const string SteuerklasseFieldID = "Steuerklasse";

        /// <summary>
        /// Legt den Wert des Feldes Erloescode fest oder gibt diesen zurück.
        /// </summary>
        public const string ErloescodeFieldID = "Erloescode";

        /// <summary>
        /// Legt den Wert des Feldes Wareneinsatzcode fest oder gibt diesen zurück.
        /// </summary>
        public const string WareneinsatzcodeFieldID = "Wareneinsatzcode";

        /// <summary>
        /// Legt den Wert des Feldes Warenbestandcode fest oder gibt diesen zurück.
        /// </summary>
        public const string WarenbestandcodeFieldID = "Warenbestandcode";

        /// <summary>
        /// Legt den Wert des Feldes Sachkonto fest oder gibt diesen zurück.
        /// </summary>
        public const string SachkontoFieldID = "Sachkonto";

        /// <summary>
        /// Legt den Wert des Feldes SachkontoWZ fest oder gibt diesen zurück.
        /// </summary>
        public const string SachkontoWZFieldID = "SachkontoWZ";

        /// <summary>
        /// Legt den Wert des Feldes SachkontoWB fest oder gibt diesen zurück.
        /// </summary>
        public const string SachkontoWBFieldID = "SachkontoWB";

        /// <summary>
        /// Legt den Wert des Feldes Einzelpreis fest oder gibt diesen zurück.
        /// </summary>
        public const string EinzelpreisFieldID = "Einzelpreis";

        /// <summary>
        /// Legt den Wert des Feldes EinzelpreisManuell fest oder gibt diesen zurück.
        /// </summary>
        public const string EinzelpreisManuellFieldID = "EinzelpreisManuell";

        /// <summary>
        /// Legt den Wert des Feldes EinzelpreisNks fest oder gibt diesen zurück.
        /// </summary>
        public const string EinzelpreisNksFieldID = "EinzelpreisNks";

        /// <summary>
        /// Legt den Wert des Feldes Gesamtpreis fest oder gibt diesen zurück.
        /// </summary>
        public const string GesamtpreisFieldID = "Gesamtpreis";

        /// <summary>
        /// Legt den Wert des Feldes GesamtpreisInternEW fest oder gibt diesen zurück.
        /// </summary>
        public const string GesamtpreisInternEWFieldID = "GesamtpreisInternEW";

        /// <summary>
        /// Legt den Wert des Feldes Roherloes fest oder gibt diesen zurück.
        /// </summary>
        public const string RoherloesFieldID = "Roherloes";

        /// <summary>
        /// Legt den Wert des Feldes MittlererEK fest oder gibt diesen zurück.
        /// </summary>
        public const string MittlererEKFieldID = "MittlererEK";

        /// <summary>
        /// Legt den Wert des Feldes MengeFaktor fest oder gibt diesen zurück.
        /// </summary>
        public const string MengeFaktorFieldID = "MengeFaktor";

        /// <summary>
        /// Legt den Wert des Feldes MengeBasis fest oder gibt diesen zurück.
        /// </summary>
        public const string MengeBasisFieldID = "MengeBasis";

        /// <summary>
        /// Legt den Wert des Feldes MengeBasiseinheit fest oder gibt diesen zurück.
        /// </summary>
        public const string MengeBasiseinheitFieldID = "MengeBasiseinheit";

        /// <summary>
        /// Legt den Wert des Feldes MengeBasisNKS fest oder gibt diesen zurück.
        /// </summary>
        public const string MengeBasisNKSFieldID = "MengeBasisNKS";

        /// <summary>
        /// Legt den Wert des Feldes Preiseinheit fest oder gibt diesen zurück.
        /// </summary>
        public const string PreiseinheitFieldID = "Preiseinheit";

        /// <summary>
        /// Legt den Wert des Feldes Statistikkennzeichen fest oder gibt diesen zurück.
        /// </summary>
        public const string StatistikkennzeichenFieldID = "Statistikkennzeichen";

        /// <summary>
        /// Legt den Wert des Feldes Chargenpflicht fest oder gibt diesen zurück.
        /// </summary>
        public const string ChargenpflichtFieldID = "Chargenpflicht";

        /// <summary>
        /// Legt den Wert des Feldes Einzelgewicht fest oder gibt diesen zurück.
        /// </summary>
        public const string EinzelgewichtFieldID = "Einzelgewicht";

        /// <summary>
        /// Legt den Wert des Feldes Sortierung fest oder gibt diesen zurück.
        /// </summary>
        public const string SortierungFieldID = "Sortierung";

        /// <summary>
        /// Legt den Wert des Feldes Artikelart fest oder gibt diesen zurück.
        /// </summary>
        public const string ArtikelartFieldID = "Artikelart";

        /// <summary>
        /// Legt den Wert des Feldes RessourcenRef fest oder gibt diesen zurück.
        /// </summary>
        public const string RessourcenRefFieldID = "RessourcenRef";

        /// <summary>
        /// Legt den Wert des Feldes Lagerplatzzuordnung fest oder gibt diesen zurück.
        /// </summary>
        public const string LagerplatzzuordnungFieldID = "Lagerplatzzuordnung";

        /// <summary>
        /// Legt den Wert des Feldes SaveStatus fest oder gibt diesen zurück.
        /// </summary>
        public const string SaveStatusFieldID = "SaveStatus";

        /// <summary>
        /// Legt den Wert des Feldes ProjektEKBelPosID fest oder gibt diesen zurück.
        /// </summary>
        public const string ProjektEKBelPosIDFieldID = "ProjektEKBelPosID";

        /// <summary>
        /// Legt den Wert des Feldes MittlererEKManuell fest oder gibt diesen zurück.
        /// </summary>
        public const string MittlererEKManuellFieldID = "MittlererEKManuell";

        /// <summary>
        /// Legt den Wert des Feldes Einzeleigenmasse fest oder gibt diesen zurück.
        /// </summary>
        public const string EinzeleigenmasseFieldID = "Einzeleigenmasse";


        /// <summary>
        /// Legt den Wert des Feldes Timestamp fest oder gibt diesen zurück.
        /// </summary>
        public const string TimestampFieldID = "Timestamp";







        #endregion

        #region Constructors

        /// <summary>
        /// Initialisiert eine neue Instanz der <see cref="ArchivVKStuecklistenItem"/>-Klasse.
        /// </summary>
        public ArchivVKStuecklistenItem()
        {
        }

        /// <summary>
        /// Initialisiert eine neue Instanz der <see cref="ArchivVKStuecklistenItem" />-Klasse.
        /// </summary>
        /// <param name="aenderungsNr">Primärschlüsseleigenschaft vom Typ System.Int32.</param>
        /// <param name="belPosStID">Primärschlüsseleigenschaft vom Typ System.Int32.</param>
        /// <param name="mandant">Primärschlüsseleigenschaft vom Typ System.Int16.</param>
        public ArchivVKStuecklistenItem(int aenderungsNr, int belPosStID, short mandant)
        {
            // Sets the three key fields that Fetch, Delete and FindItem match on. Two items agree
            // on identity only when AenderungsNr, BelPosStID and Mandant are all equal. A
            // BelPosStID alone is not enough, because the same line can appear under several
            // change numbers and clients.
            this.AenderungsNr = aenderungsNr;
            this.BelPosStID = belPosStID;
            this.Mandant = mandant;
        }

        /// <summary>
        /// Initialisiert eine neue Instanz der <see cref="ArchivVKStuecklistenItem"/>-Klasse.
        /// </summary>
        public ArchivVKStuecklistenItem(ArchivVKStuecklistenItem source)
        {
            // Copies the field values of source into this instance through the base class. Nothing
            // here checks source for null, so the result for a null argument depends on Clone.
            this.Clone(source);
        }

        #endregion

        #region Properties

        /// <summary>
        /// Ruft den Wert des AenderungsNr-Felds ab, legt diesen fest.
        /// </summary>
        public int AenderungsNr
        {
            get
            {
                // AenderungsNr is part of the primary key and is not nullable here, so it is read
                // as a plain Int32. Changing it on a loaded item changes which row the item
                // identifies.
                return this.GetInt32(AenderungsNrFieldID);
            }
            set
            {
                this[AenderungsNrFieldID] = value;
            }
        }

        /// <summary>
        /// Ruft den Wert des BelPosStID-Felds ab, legt diesen fest.
        /// </summary>
        public int BelPosStID
        {
            get
            {
                // BelPosStID is the second key field. It is read as a plain Int32 with no nullable
                // variant.
                return this.GetInt32(BelPosStIDFieldID);
            }
            set
            {
                this[BelPosStIDFieldID] = value;
            }
        }

        /// <summary>
        /// Ruft den Wert des Mandant-Felds ab, legt diesen fest.
        /// </summary>
        public short Mandant
        {
            get
            {
                // Mandant is the client key field and is stored as Int16. It is the only filter
                // used by ArchivVKStuecklistenSet.Fetch, and every key lookup includes it.
                return this.GetInt16(MandantFieldID);
            }
            set
            {
                this[MandantFieldID] = value;
            }
        }

        /// <summary>
        /// Ruft den Wert des BelPosID-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public int? BelPosID
        {
            get
            {
                // BelPosID is nullable. Use this property to tell a missing value apart from a
                // stored zero, because BelPosIDValue cannot show that difference.
                return this.GetNullableInt32(BelPosIDFieldID);
            }
            set
            {
                this[BelPosIDFieldID] = value;
            }
        }

        /// <summary>
        /// Ruft den Wert des BelPosID-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="BelPosID"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public int BelPosIDValue
        {
            get
            {
                // This is the non-nullable reader for the same field. What it returns for a null
                // field is decided by GetInt32 in the base class, so callers that must recognise
                // null should read BelPosID instead.
                return this.GetInt32(BelPosIDFieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des BelID-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public int? BelID
        {
            get
            {
                // BelID can be null. Read this property rather than BelIDValue whenever an absent
                // document ID has to be detected.
                return this.GetNullableInt32(BelIDFieldID);
            }
            set
            {
                this[BelIDFieldID] = value;
            }
        }

        /// <summary>
        /// Ruft den Wert des BelID-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="BelID"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public int BelIDValue
        {
            get
            {
                return this.GetInt32(BelIDFieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des VorPosStID-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public int? VorPosStID
        {
            get
            {
                // VorPosStID can be null. This nullable form is the one that distinguishes a
                // missing value from a stored one.
                return this.GetNullableInt32(VorPosStIDFieldID);
            }
            set
            {
                this[VorPosStIDFieldID] = value;
            }
        }

        /// <summary>
        /// Ruft den Wert des VorPosStID-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="VorPosStID"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public int VorPosStIDValue
        {
            get
            {
                return this.GetInt32(VorPosStIDFieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des Referenz-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public int? Referenz
        {
            get
            {
                // Referenz can be null. Read it through this property when an empty reference has
                // to be detected.
                return this.GetNullableInt32(ReferenzFieldID);
            }
            set
            {
                this[ReferenzFieldID] = value;
            }
        }

        /// <summary>
        /// Ruft den Wert des Referenz-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="Referenz"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public int ReferenzValue
        {
            get
            {
                return this.GetInt32(ReferenzFieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des Artikelnummer-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public string Artikelnummer
        {
            get
            {
                // Artikelnummer goes through GetNullableString, while ArtikelnummerValue uses
                // GetString. The two can differ for a null field, so choose the reader according
                // to whether null must be visible to the caller.
                return this.GetNullableString(ArtikelnummerFieldID);
            }
            set
            {
                this[ArtikelnummerFieldID] = value;
            }
        }
        
        /// <summary>
        /// Ruft den Wert des Artikelnummer-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="Artikelnummer"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public string ArtikelnummerValue
        {
            get
            {
                return this.GetString(ArtikelnummerFieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des AuspraegungID-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public int? AuspraegungID
        {
            get
            {
                return this.GetNullableInt32(AuspraegungIDFieldID);
            }
            set
            {
                this[AuspraegungIDFieldID] = value;
            }
        }

        /// <summary>
        /// Ruft den Wert des AuspraegungID-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="AuspraegungID"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public int AuspraegungIDValue
        {
            get
            {
                return this.GetInt32(AuspraegungIDFieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des StuecklistenTyp-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public short? StuecklistenTyp
        {
            get
            {
                // StuecklistenTyp is stored as a nullable Int16. Any value assigned to it must fit
                // in a short.
                return this.GetNullableInt16(StuecklistenTypFieldID);
            }
            set
            {
                this[StuecklistenTypFieldID] = value;
            }
        }

        /// <summary>
        /// Ruft den Wert des StuecklistenTyp-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="StuecklistenTyp"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public short StuecklistenTypValue
        {
            get
            {
                return this.GetInt16(StuecklistenTypFieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des Nachweispflicht-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public short? Nachweispflicht
        {
            get
            {
                return this.GetNullableInt16(NachweispflichtFieldID);
            }
            set
            {
                this[NachweispflichtFieldID] = value;
            }
        }

        /// <summary>
        /// Ruft den Wert des Nachweispflicht-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="Nachweispflicht"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public short NachweispflichtValue
        {
            get
            {
                return this.GetInt16(NachweispflichtFieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des Artikelgruppe-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public string Artikelgruppe
        {
            get
            {
                return this.GetNullableString(ArtikelgruppeFieldID);
            }
            set
            {
                this[ArtikelgruppeFieldID] = value;
            }
        }
        
        /// <summary>
        /// Ruft den Wert des Artikelgruppe-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="Artikelgruppe"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public string ArtikelgruppeValue
        {
            get
            {
                return this.GetString(ArtikelgruppeFieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des Hauptartikelgruppe-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public string Hauptartikelgruppe
        {
            get
            {
                return this.GetNullableString(HauptartikelgruppeFieldID);
            }
            set
            {
                this[HauptartikelgruppeFieldID] = value;
            }
        }
        
        /// <summary>
        /// Ruft den Wert des Hauptartikelgruppe-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="Hauptartikelgruppe"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public string HauptartikelgruppeValue
        {
            get
            {
                return this.GetString(HauptartikelgruppeFieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des Vaterartikelgruppe-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public string Vaterartikelgruppe
        {
            get
            {
                return this.GetNullableString(VaterartikelgruppeFieldID);
            }
            set
            {
                this[VaterartikelgruppeFieldID] = value;
            }
        }
        
        /// <summary>
        /// Ruft den Wert des Vaterartikelgruppe-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="Vaterartikelgruppe"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public string VaterartikelgruppeValue
        {
            get
            {
                return this.GetString(VaterartikelgruppeFieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des Bezeichnung1-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public string Bezeichnung1
        {
            get
            {
                return this.GetNullableString(Bezeichnung1FieldID);
            }
            set
            {
                this[Bezeichnung1FieldID] = value;
            }
        }
        
        /// <summary>
        /// Ruft den Wert des Bezeichnung1-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="Bezeichnung1"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public string Bezeichnung1Value
        {
            get
            {
                return this.GetString(Bezeichnung1FieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des Bezeichnung2-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public string Bezeichnung2
        {
            get
            {
                return this.GetNullableString(Bezeichnung2FieldID);
            }
            set
            {
                this[Bezeichnung2FieldID] = value;
            }
        }
        
        /// <summary>
        /// Ruft den Wert des Bezeichnung2-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="Bezeichnung2"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public string Bezeichnung2Value
        {
            get
            {
                return this.GetString(Bezeichnung2FieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des Steuercode-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public short? Steuercode
        {
            get
            {
                // Steuercode, Steuerklasse, Erloescode, Wareneinsatzcode and Warenbestandcode are
                // all nullable Int16 codes. Each has a matching ...Value reader that does not
                // expose null.
                return this.GetNullableInt16(SteuercodeFieldID);
            }
            set
            {
                this[SteuercodeFieldID] = value;
            }
        }

        /// <summary>
        /// Ruft den Wert des Steuercode-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="Steuercode"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public short SteuercodeValue
        {
            get
            {
                return this.GetInt16(SteuercodeFieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des Steuerklasse-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public short? Steuerklasse
        {
            get
            {
                return this.GetNullableInt16(SteuerklasseFieldID);
            }
            set
            {
                this[SteuerklasseFieldID] = value;
            }
        }

        /// <summary>
        /// Ruft den Wert des Steuerklasse-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="Steuerklasse"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public short SteuerklasseValue
        {
            get
            {
                return this.GetInt16(SteuerklasseFieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des Erloescode-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public short? Erloescode
        {
            get
            {
                return this.GetNullableInt16(ErloescodeFieldID);
            }
            set
            {
                this[ErloescodeFieldID] = value;
            }
        }

        /// <summary>
        /// Ruft den Wert des Erloescode-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="Erloescode"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public short ErloescodeValue
        {
            get
            {
                return this.GetInt16(ErloescodeFieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des Wareneinsatzcode-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public short? Wareneinsatzcode
        {
            get
            {
                return this.GetNullableInt16(WareneinsatzcodeFieldID);
            }
            set
            {
                this[WareneinsatzcodeFieldID] = value;
            }
        }

        /// <summary>
        /// Ruft den Wert des Wareneinsatzcode-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="Wareneinsatzcode"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public short WareneinsatzcodeValue
        {
            get
            {
                return this.GetInt16(WareneinsatzcodeFieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des Warenbestandcode-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public short? Warenbestandcode
        {
            get
            {
                return this.GetNullableInt16(WarenbestandcodeFieldID);
            }
            set
            {
                this[WarenbestandcodeFieldID] = value;
            }
        }

        /// <summary>
        /// Ruft den Wert des Warenbestandcode-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="Warenbestandcode"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public short WarenbestandcodeValue
        {
            get
            {
                return this.GetInt16(WarenbestandcodeFieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des Sachkonto-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public string Sachkonto
        {
            get
            {
                // Sachkonto, SachkontoWZ and SachkontoWB are stored as strings, not numbers. Any
                // leading zeros in an account number are therefore kept as written.
                return this.GetNullableString(SachkontoFieldID);
            }
            set
            {
                this[SachkontoFieldID] = value;
            }
        }
        
        /// <summary>
        /// Ruft den Wert des Sachkonto-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="Sachkonto"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public string SachkontoValue
        {
            get
            {
                return this.GetString(SachkontoFieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des SachkontoWZ-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public string SachkontoWZ
        {
            get
            {
                return this.GetNullableString(SachkontoWZFieldID);
            }
            set
            {
                this[SachkontoWZFieldID] = value;
            }
        }
        
        /// <summary>
        /// Ruft den Wert des SachkontoWZ-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="SachkontoWZ"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public string SachkontoWZValue
        {
            get
            {
                return this.GetString(SachkontoWZFieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des SachkontoWB-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public string SachkontoWB
        {
            get
            {
                return this.GetNullableString(SachkontoWBFieldID);
            }
            set
            {
                this[SachkontoWBFieldID] = value;
            }
        }
        
        /// <summary>
        /// Ruft den Wert des SachkontoWB-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="SachkontoWB"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public string SachkontoWBValue
        {
            get
            {
                return this.GetString(SachkontoWBFieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des Einzelpreis-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public decimal? Einzelpreis
        {
            get
            {
                // Einzelpreis is a nullable decimal. EinzelpreisNks is a separate Int16 field, so
                // nothing in this class rounds the price.
                return this.GetNullableDecimal(EinzelpreisFieldID);
            }
            set
            {
                this[EinzelpreisFieldID] = value;
            }
        }
        
        /// <summary>
        /// Ruft den Wert des Einzelpreis-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="Einzelpreis"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public decimal EinzelpreisValue
        {
            get
            {
                return this.GetDecimal(EinzelpreisFieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des EinzelpreisManuell-Felds ab, legt diesen fest.
        /// </summary>
        public bool EinzelpreisManuell
        {
            get
            {
                // The flag is stored as an Int16, and any nonzero value reads as true. Both -1 and
                // 1 give true, and only 0 gives false.
                return System.Convert.ToBoolean(this.GetInt16(EinzelpreisManuellFieldID));
            }
            set
            {
                // True is written as -1, not 1, so this entity stores the flag in a single form.
                // Writing true then reading it back gives true.
                if (value) 
                {
                    // The cast to short is needed. Without it the literal would be boxed as an
                    // int, while the getter reads the field through GetInt16.
                    this[EinzelpreisManuellFieldID] = (short)-1;
                }
                else
                {
                    // False is stored as 0, which is the only value that reads back as false.
                    this[EinzelpreisManuellFieldID] = (short)0;
                }
            }
        }
        
        /// <summary>
        /// Ruft den Wert des EinzelpreisNks-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public short? EinzelpreisNks
        {
            get
            {
                return this.GetNullableInt16(EinzelpreisNksFieldID);
            }
            set
            {
                this[EinzelpreisNksFieldID] = value;
            }
        }

        /// <summary>
        /// Ruft den Wert des EinzelpreisNks-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="EinzelpreisNks"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public short EinzelpreisNksValue
        {
            get
            {
                return this.GetInt16(EinzelpreisNksFieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des Gesamtpreis-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public decimal? Gesamtpreis
        {
            get
            {
                // Gesamtpreis is stored on its own field and is not calculated from Einzelpreis
                // and the quantity here. Setting one does not update the other.
                return this.GetNullableDecimal(GesamtpreisFieldID);
            }
            set
            {
                this[GesamtpreisFieldID] = value;
            }
        }
        
        /// <summary>
        /// Ruft den Wert des Gesamtpreis-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="Gesamtpreis"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public decimal GesamtpreisValue
        {
            get
            {
                return this.GetDecimal(GesamtpreisFieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des GesamtpreisInternEW-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public decimal? GesamtpreisInternEW
        {
            get
            {
                // GesamtpreisInternEW is kept separately from Gesamtpreis. Nothing in this class
                // keeps the two values consistent.
                return this.GetNullableDecimal(GesamtpreisInternEWFieldID);
            }
            set
            {
                this[GesamtpreisInternEWFieldID] = value;
            }
        }

        /// <summary>
        /// Ruft den Wert des GesamtpreisInternEW-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="GesamtpreisInternEW"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public decimal GesamtpreisInternEWValue
        {
            get
            {
                return this.GetDecimal(GesamtpreisInternEWFieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des Roherloes-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public decimal? Roherloes
        {
            get
            {
                return this.GetNullableDecimal(RoherloesFieldID);
            }
            set
            {
                this[RoherloesFieldID] = value;
            }
        }
        
        /// <summary>
        /// Ruft den Wert des Roherloes-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="Roherloes"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public decimal RoherloesValue
        {
            get
            {
                return this.GetDecimal(RoherloesFieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des MittlererEK-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public decimal? MittlererEK
        {
            get
            {
                return this.GetNullableDecimal(MittlererEKFieldID);
            }
            set
            {
                this[MittlererEKFieldID] = value;
            }
        }
        
        /// <summary>
        /// Ruft den Wert des MittlererEK-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="MittlererEK"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public decimal MittlererEKValue
        {
            get
            {
                return this.GetDecimal(MittlererEKFieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des MengeFaktor-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public decimal? MengeFaktor
        {
            get
            {
                // MengeFaktor and MengeBasis are independent nullable decimals. This class does
                // not derive either one from the other.
                return this.GetNullableDecimal(MengeFaktorFieldID);
            }
            set
            {
                this[MengeFaktorFieldID] = value;
            }
        }
        
        /// <summary>
        /// Ruft den Wert des MengeFaktor-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="MengeFaktor"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public decimal MengeFaktorValue
        {
            get
            {
                return this.GetDecimal(MengeFaktorFieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des MengeBasis-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public decimal? MengeBasis
        {
            get
            {
                return this.GetNullableDecimal(MengeBasisFieldID);
            }
            set
            {
                this[MengeBasisFieldID] = value;
            }
        }
        
        /// <summary>
        /// Ruft den Wert des MengeBasis-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="MengeBasis"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public decimal MengeBasisValue
        {
            get
            {
                return this.GetDecimal(MengeBasisFieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des MengeBasiseinheit-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public string MengeBasiseinheit
        {
            get
            {
                return this.GetNullableString(MengeBasiseinheitFieldID);
            }
            set
            {
                this[MengeBasiseinheitFieldID] = value;
            }
        }
        
        /// <summary>
        /// Ruft den Wert des MengeBasiseinheit-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="MengeBasiseinheit"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public string MengeBasiseinheitValue
        {
            get
            {
                return this.GetString(MengeBasiseinheitFieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des MengeBasisNKS-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public short? MengeBasisNKS
        {
            get
            {
                // MengeBasisNKS is an Int16 field stored next to MengeBasis. Nothing in this class
                // applies it to MengeBasis.
                return this.GetNullableInt16(MengeBasisNKSFieldID);
            }
            set
            {
                this[MengeBasisNKSFieldID] = value;
            }
        }

        /// <summary>
        /// Ruft den Wert des MengeBasisNKS-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="MengeBasisNKS"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public short MengeBasisNKSValue
        {
            get
            {
                return this.GetInt16(MengeBasisNKSFieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des Preiseinheit-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public int? Preiseinheit
        {
            get
            {
                // Preiseinheit is a nullable Int32. This class does not use it to divide or scale
                // Einzelpreis.
                return this.GetNullableInt32(PreiseinheitFieldID);
            }
            set
            {
                this[PreiseinheitFieldID] = value;
            }
        }

        /// <summary>
        /// Ruft den Wert des Preiseinheit-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="Preiseinheit"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public int PreiseinheitValue
        {
            get
            {
                return this.GetInt32(PreiseinheitFieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des Statistikkennzeichen-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public short? Statistikkennzeichen
        {
            get
            {
                return this.GetNullableInt16(StatistikkennzeichenFieldID);
            }
            set
            {
                this[StatistikkennzeichenFieldID] = value;
            }
        }

        /// <summary>
        /// Ruft den Wert des Statistikkennzeichen-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="Statistikkennzeichen"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public short StatistikkennzeichenValue
        {
            get
            {
                return this.GetInt16(StatistikkennzeichenFieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des Chargenpflicht-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public short? Chargenpflicht
        {
            get
            {
                return this.GetNullableInt16(ChargenpflichtFieldID);
            }
            set
            {
                this[ChargenpflichtFieldID] = value;
            }
        }

        /// <summary>
        /// Ruft den Wert des Chargenpflicht-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="Chargenpflicht"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public short ChargenpflichtValue
        {
            get
            {
                return this.GetInt16(ChargenpflichtFieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des Einzelgewicht-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public decimal? Einzelgewicht
        {
            get
            {
                return this.GetNullableDecimal(EinzelgewichtFieldID);
            }
            set
            {
                this[EinzelgewichtFieldID] = value;
            }
        }
        
        /// <summary>
        /// Ruft den Wert des Einzelgewicht-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="Einzelgewicht"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public decimal EinzelgewichtValue
        {
            get
            {
                return this.GetDecimal(EinzelgewichtFieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des Sortierung-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public int? Sortierung
        {
            get
            {
                return this.GetNullableInt32(SortierungFieldID);
            }
            set
            {
                this[SortierungFieldID] = value;
            }
        }

        /// <summary>
        /// Ruft den Wert des Sortierung-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="Sortierung"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public int SortierungValue
        {
            get
            {
                return this.GetInt32(SortierungFieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des Artikelart-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public short? Artikelart
        {
            get
            {
                return this.GetNullableInt16(ArtikelartFieldID);
            }
            set
            {
                this[ArtikelartFieldID] = value;
            }
        }

        /// <summary>
        /// Ruft den Wert des Artikelart-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="Artikelart"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public short ArtikelartValue
        {
            get
            {
                return this.GetInt16(ArtikelartFieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des RessourcenRef-Felds ab.
        /// </summary>
        public string RessourcenRef
        {
            get
            {
                return this.GetNullableString(RessourcenRefFieldID);
            }
            set
            {
                this[RessourcenRefFieldID] = value;
            }
        }

        /// <summary>
        /// Ruft den Wert des RessourcenRef-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="RessourcenRef"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public string RessourcenRefValue
        {
            get
            {
                return this.GetString(RessourcenRefFieldID);
            }
        }

        /// <summary>
        /// Ruft den Wert des Lagerplatzzuordnung-Felds ab, legt diesen fest.
        /// </summary>
        public bool Lagerplatzzuordnung
        {
            get
            {
                // This flag uses the same Int16 convention as EinzelpreisManuell: nonzero reads as
                // true, and true is written as -1.
                return System.Convert.ToBoolean(this.GetInt16(LagerplatzzuordnungFieldID));
            }
            set
            {
                // True is written as -1 and false as 0, the same as the other boolean flags in
                // this entity.
                if (value) 
                {
                    this[LagerplatzzuordnungFieldID] = (short)-1;
                }
                else
                {
                    this[LagerplatzzuordnungFieldID] = (short)0;
                }
            }
        }
        
        /// <summary>
        /// Ruft den Wert des SaveStatus-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public int? SaveStatus
        {
            get
            {
                return this.GetNullableInt32(SaveStatusFieldID);
            }
            set
            {
                this[SaveStatusFieldID] = value;
            }
        }

        /// <summary>
        /// Ruft den Wert des SaveStatus-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="SaveStatus"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public int SaveStatusValue
        {
            get
            {
                return this.GetInt32(SaveStatusFieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des ProjektEKBelPosID-Felds ab, legt diesen fest.
        /// </summary>
        public int? ProjektEKBelPosID
        {
            get
            {
                // ProjektEKBelPosID is nullable. ProjektEKBelPosIDValue does not show null, so
                // read this property when absence matters.
                return this.GetNullableInt32(ProjektEKBelPosIDFieldID);
            }
            set
            {
                this[ProjektEKBelPosIDFieldID] = value;
            }
        }
        
        /// <summary>
        /// Ruft den Wert des ProjektEKBelPosID-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="ProjektEKBelPosID"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public int ProjektEKBelPosIDValue
        {
            get
            {
                return this.GetInt32(ProjektEKBelPosIDFieldID);
            }
        }
        
        /// <summary>
        /// Ruft den Wert des MittlererEKManuell-Felds ab, legt diesen fest.
        /// </summary>
        public bool MittlererEKManuell
        {
            get
            {
                // This flag follows the same convention: any nonzero Int16 reads as true, and the
                // setter writes -1 or 0.
                return System.Convert.ToBoolean(this.GetInt16(MittlererEKManuellFieldID));
            }
            set
            {
                // The values written must stay -1 and 0 so that all three boolean flags in this
                // entity are stored the same way.
                if (value) 
                {
                    this[MittlererEKManuellFieldID] = (short)-1;
                }
                else
                {
                    this[MittlererEKManuellFieldID] = (short)0;
                }
            }
        }
        
        /// <summary>
        /// Ruft den Wert des Einzeleigenmasse-Felds ab, legt diesen fest. Wenn der Wert des Felds null ist, wird null zurückgegeben.
        /// </summary>
        public decimal? Einzeleigenmasse
        {
            get
            {
                return this.GetNullableDecimal(EinzeleigenmasseFieldID);
            }
            set
            {
                this[EinzeleigenmasseFieldID] = value;
            }
        }
        
        /// <summary>
        /// Ruft den Wert des Einzeleigenmasse-Felds ab.
        /// </summary>
        /// <remarks>Verwenden Sie zum Lesen oder Schreiben von Werten die Eigenschaft <see cref="Einzeleigenmasse"/>.</remarks>
        [HiddenForDataBinding]
        [Browsable(false)]
        public decimal EinzeleigenmasseValue
        {
            get
            {
                return this.GetDecimal(EinzeleigenmasseFieldID);
            }
        }

        /// <summary>
        /// Ruft den Wert des Timestamp-Felds ab oder legt diesen fest.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public byte[] Timestamp
        {
            get
            {
                // Timestamp is an opaque byte array kept as it was read, and it is hidden from
                // data binding. Its value is only meaningful for comparison, not as a number.
                return this.GetBytes(TimestampFieldID);
            }
            set
            {
                // Assigning a different array replaces the stored value. Any use that compares the
                // timestamp sees the new bytes.
                this[TimestampFieldID] = value;
            }
        }




        /// <summary>
        /// Ruft den Typ der Entität ab.
        /// </summary>
        public override Type EntityType
        {
            get
            {
                // Returns this concrete type, so the adapter and the base class work with
                // ArchivVKStuecklistenItem and not with a base type.
                return typeof(ArchivVKStuecklistenItem);
            }
        }


        #endregion

        #region Static methods

        /// <summary>
        /// Erstellt eine neue Instanz der <see cref="ArchivVKStuecklistenItem"/>-Klasse und initialisiert diese mit den angegebenen Werten. Das Datenelement wird nicht persistiert.
        /// </summary>
        /// <param name="adapter">Der Adapter, von dem die Daten abgerufen werden.</param>
        /// <param name="aenderungsNr">Primärschlüsseleigenschaft von System.Int32.</param>
        /// <param name="belPosStID">Primärschlüsseleigenschaft von System.Int32.</param>
        /// <param name="mandant">Primärschlüsseleigenschaft von System.Int16.</param>
        /// <returns>Neue Instanz der <see cref="ArchivVKStuecklistenItem"/>-Klasse</returns>
        public static ArchivVKStuecklistenItem Create(IEntityAdapter adapter, int aenderungsNr, int belPosStID, short mandant)
        {
            // Sets only the key fields and the adapter. The item is not stored, and every other
            // field keeps the base class default until it is set.
            return new ArchivVKStuecklistenItem(aenderungsNr, belPosStID, mandant){ Adapter = adapter };
        }
        
        /// <summary>
        /// Ruft die ArchivVKStuecklistenItem-Instanz anhand des Primärschlüssels ab.
        /// </summary>
        /// <param name="adapter">Der Adapter, von dem die Daten abgerufen werden.</param>
        /// <param name="aenderungsNr">Primärschlüsseleigenschaft von System.Int32.</param>
        /// <param name="belPosStID">Primärschlüsseleigenschaft von System.Int32.</param>
        /// <param name="mandant">Primärschlüsseleigenschaft von System.Int16.</param>
        /// <returns>ArchivVKStuecklistenItem-Instanz</returns>
        public static ArchivVKStuecklistenItem Fetch(IEntityAdapter adapter, int aenderungsNr, int belPosStID, short mandant)
        {
            // Passes false for uncommittedSnapshot, so the default lookup does not ask for
            // uncommitted snapshot reads.
            return Fetch(adapter, aenderungsNr, belPosStID, mandant, false);
        }
        
        /// <summary>
        /// Ruft die ArchivVKStuecklistenItem-Instanz anhand des Primärschlüssels ab.
        /// </summary>
        /// <param name="adapter">Der Adapter, von dem die Daten abgerufen werden.</param>
        /// <param name="aenderungsNr">Primärschlüsseleigenschaft von System.Int32.</param>
        /// <param name="belPosStID">Primärschlüsseleigenschaft von System.Int32.</param>
        /// <param name="mandant">Primärschlüsseleigenschaft von System.Int16.</param>
        /// <param name="uncommittedSnapshot">true, um Snapshotsperren für nicht committete Daten auszugeben, in denen Zeilen aktualisiert werden, die noch nicht committet wurden. Andernfalls false.</param>
        /// <returns>ArchivVKStuecklistenItem-Instanz</returns>
        public static ArchivVKStuecklistenItem Fetch(IEntityAdapter adapter, int aenderungsNr, int belPosStID, short mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            // This must be set on the parameter list before it is handed to the adapter, because
            // the adapter reads it from these parameters.
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // All three key fields go into the clause. Leaving one out would match rows from other
            // change numbers or other clients.
            parameters.AddClauseParameter(AenderungsNrFieldID, aenderungsNr);
            parameters.AddClauseParameter(BelPosStIDFieldID, belPosStID);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Ruft vorhandene Datenelemente ab.
        /// </summary>
        /// <param name="adapter">Der Adapter, von dem die Daten abgerufen werden.</param>
        /// <param name="parameters">Die Suchparameter.</param>
        /// <returns>Ein ArchivVKStuecklistenItem-Listenelement.</returns>
        public static ArchivVKStuecklistenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The result depends on what adapter.Fetch returns when no row matches. This method
            // adds no check of its own.
            return adapter.Fetch<ArchivVKStuecklistenItem>(parameters);
        }

        /// <summary>
        /// Löscht die ArchivVKStuecklistenItem-Instanz anhand des Primärschlüssels.
        /// </summary>
        /// <param name="adapter">Der Adapter, von dem die Daten abgerufen werden.</param>
        /// <param name="aenderungsNr">Primärschlüsseleigenschaft von System.Int32.</param>
        /// <param name="belPosStID">Primärschlüsseleigenschaft von System.Int32.</param>
        /// <param name="mandant">Primärschlüsseleigenschaft von System.Int16.</param>
        /// <returns>Auf true festgelegt, wenn die Löschung erfolgreich durchgeführt wurde, andernfalls false.</returns>
        public static bool Delete(IEntityAdapter adapter, int aenderungsNr, int belPosStID, short mandant)
        {
            // Builds a temporary item that carries only the key fields, and the adapter deletes by
            // that key. No existing row is loaded first.
            ArchivVKStuecklistenItem item = new ArchivVKStuecklistenItem(aenderungsNr, belPosStID, mandant);
            // Returns false instead of throwing when the delete does not succeed. The reason for
            // the failure is lost here.
            return adapter.TryDelete(item).IsSucceeded;
        }

        #endregion

        #region Protected methods

        /// <summary>
        /// Besorgt ggf. bei abhängigen Daten erforderliche Konstellationen.
        /// </summary>
        /// <param name="childEntity">Das Entitätselement.</param>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }

        #endregion
    }
}
