/*
 * Maps one row of the TempCheflisteLieferbareAuftraege entity onto typed properties over the
 * EntityItem base, keyed by the FieldID constants. Getters call the base reader for each type,
 * such as GetNullableInt32, GetNullableDecimal, GetNullableDateTime or GetNullableString, and
 * setters write through the base indexer, so the item only translates between column keys and .NET
 * types. ID, ConnID, the two short-coded flags and Timestamp have single properties; every other
 * column is read through a nullable getter and has a hidden ...Value twin read through the plain
 * getter. Static Create, Fetch and Delete pass all data access to an IEntityAdapter, and all Fetch
 * overloads end in one adapter.Fetch call.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using System.ComponentModel;
    using System.Data;

    using Renlarex.OfficeLine.Data;
    using Renlarex.OfficeLine.Data.Entities;
    using Renlarex.OfficeLine.Data.Entities.Main;

    /// <summary>
    /// Serializable so items can go through .NET serialization; it declares no instance fields,
    /// only key constants, so all column values live in the EntityItem base.
    /// </summary>
    [Serializable]
    public class TempCheflisteLieferbareAuftraegeItem : EntityItem
    {
        #region Constructors

        /// <summary>
        /// Builds an item with no adapter; Create is the variant that attaches one.
        /// </summary>
        public TempCheflisteLieferbareAuftraegeItem()
            : base()
        {
        }

        /// <summary>
        /// Copies state from an existing item through the base Clone; the depth of that copy is
        /// decided by Clone, not here.
        /// </summary>
        public TempCheflisteLieferbareAuftraegeItem(TempCheflisteLieferbareAuftraegeItem source) : base()
        {
            this.Clone(source);
        }

        #endregion

        #region String Constants

        #region Fields

        #region ID
        /// <summary>
        /// Column keys shared by the properties, the ID clause in Fetch, the Mandant clause in
        /// TempCheflisteLieferbareAuftraegeSet and FindItem, so renaming one changes the mapping
        /// and the queries together.
        /// </summary>
        public const string IDFieldID = "ID";
        #endregion
        #region ConnID
        public const string ConnIDFieldID = "ConnID";
        #endregion
        #region BelID
        public const string BelIDFieldID = "BelID";
        #endregion
        #region A0Matchcode
        public const string A0MatchcodeFieldID = "A0Matchcode";
        #endregion
        #region BelPosID
        public const string BelPosIDFieldID = "BelPosID";
        #endregion
        #region VorPosID
        public const string VorPosIDFieldID = "VorPosID";
        #endregion
        #region Lieferwoche
        public const string LieferwocheFieldID = "Lieferwoche";
        #endregion
        #region Liefertermin
        public const string LieferterminFieldID = "Liefertermin";
        #endregion
        #region Artikelnummer
        public const string ArtikelnummerFieldID = "Artikelnummer";
        #endregion
        #region Belegnummer
        public const string BelegnummerFieldID = "Belegnummer";
        #endregion
        #region Belegjahr
        public const string BelegjahrFieldID = "Belegjahr";
        #endregion
        #region UmrechnungsFaktorLME
        public const string UmrechnungsFaktorLMEFieldID = "UmrechnungsFaktorLME";
        #endregion
        #region Bezeichnung1
        public const string Bezeichnung1FieldID = "Bezeichnung1";
        #endregion
        #region LagerbestandVerfuegbar
        public const string LagerbestandVerfuegbarFieldID = "LagerbestandVerfuegbar";
        #endregion
        #region A0Empfaenger
        public const string A0EmpfaengerFieldID = "A0Empfaenger";
        #endregion
        #region Bestellt
        public const string BestelltFieldID = "Bestellt";
        #endregion
        #region GGGeliefert
        public const string GGGeliefertFieldID = "GGGeliefert";
        #endregion
        #region MengeBasiseinheit
        public const string MengeBasiseinheitFieldID = "MengeBasiseinheit";
        #endregion
        #region Mandant
        public const string MandantFieldID = "Mandant";
        #endregion
        #region Faktor
        public const string FaktorFieldID = "Faktor";
        #endregion
        #region AuspraegungID
        public const string AuspraegungIDFieldID = "AuspraegungID";
        #endregion
        #region Index
        public const string IndexFieldID = "Index";
        #endregion
        #region Sortierung
        public const string SortierungFieldID = "Sortierung";
        #endregion
        #region Lagerfuehrung
        public const string LagerfuehrungFieldID = "Lagerfuehrung";
        #endregion
        #region Erstanlage
        public const string ErstanlageFieldID = "Erstanlage";
        #endregion
        #region Stueckliste
        public const string StuecklisteFieldID = "Stueckliste";
        #endregion
        #region Einzelpreis
        public const string EinzelpreisFieldID = "Einzelpreis";
        #endregion
        #region GesamtpreisInternEW
        public const string GesamtpreisInternEWFieldID = "GesamtpreisInternEW";
        #endregion
        #region Rabattbetrag
        public const string RabattbetragFieldID = "Rabattbetrag";
        #endregion
        #region Teillieferungen
        public const string TeillieferungenFieldID = "Teillieferungen";
        #endregion
        #region Berechnet
        public const string BerechnetFieldID = "Berechnet";
        #endregion
        #region Timestamp
        public const string TimestampFieldID = "Timestamp";
        #endregion

        #endregion

        #endregion

        #region Public Properties

        #region ID
        /// <summary>
        /// Key column: the ID Fetch overload filters on it, Delete sets only this value, and the
        /// set's FindItem searches by it.
        /// </summary>
        public int ID
        {
            get
            {
                return this.GetInt32(TempCheflisteLieferbareAuftraegeItem.IDFieldID);
            }
            set
            {
                this[TempCheflisteLieferbareAuftraegeItem.IDFieldID] = value;
            }
        }
        #endregion

        #region ConnID
        /// <summary>
        /// Non-nullable int read through GetInt32, with no Value twin.
        /// </summary>
        public int ConnID
        {
            get
            {
                return this.GetInt32(TempCheflisteLieferbareAuftraegeItem.ConnIDFieldID);
            }
            set
            {
                this[TempCheflisteLieferbareAuftraegeItem.ConnIDFieldID] = value;
            }
        }
        #endregion

        #region BelID
        /// <summary>
        /// Nullable here, unlike ID; BelIDValue below gives the same column as a plain int.
        /// </summary>
        public int? BelID
        {
            get
            {
                return this.GetNullableInt32(TempCheflisteLieferbareAuftraegeItem.BelIDFieldID);
            }
            set
            {
                this[TempCheflisteLieferbareAuftraegeItem.BelIDFieldID] = value;
            }
        }
        /// <summary>
        /// Same BelID column through GetInt32 for callers that cannot take int?; Browsable(false)
        /// keeps this duplicate out of designer property lists, and what a null column turns into
        /// is left to the base getter.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public int BelIDValue
        {
            get
            {
                return this.GetInt32(TempCheflisteLieferbareAuftraegeItem.BelIDFieldID);
            }
        }
        #endregion
        
        #region A0Matchcode
        /// <summary>
        /// Nullable string; A0MatchcodeValue reads the same column through GetString.
        /// </summary>
        public string A0Matchcode
        {
            get
            {
                return this.GetNullableString(TempCheflisteLieferbareAuftraegeItem.A0MatchcodeFieldID);
            }
            set
            {
                this[TempCheflisteLieferbareAuftraegeItem.A0MatchcodeFieldID] = value;
            }
        }
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string A0MatchcodeValue
        {
            get
            {
                return this.GetString(TempCheflisteLieferbareAuftraegeItem.A0MatchcodeFieldID);
            }
        }
        #endregion
        
        #region BelPosID
        /// <summary>
        /// BelPosID and VorPosID are both nullable ints stored as given; this class does not link
        /// one position to the other.
        /// </summary>
        public int? BelPosID
        {
            get
            {
                return this.GetNullableInt32(TempCheflisteLieferbareAuftraegeItem.BelPosIDFieldID);
            }
            set
            {
                this[TempCheflisteLieferbareAuftraegeItem.BelPosIDFieldID] = value;
            }
        }
        [HiddenForDataBinding()]
        [Browsable(false)]
        public int BelPosIDValue
        {
            get
            {
                return this.GetInt32(TempCheflisteLieferbareAuftraegeItem.BelPosIDFieldID);
            }
        }
        #endregion
        
        #region VorPosID
        /// <summary>
        /// Read through GetNullableInt32; VorPosIDValue below reads the same column as a plain int.
        /// </summary>
        public int? VorPosID
        {
            get
            {
                return this.GetNullableInt32(TempCheflisteLieferbareAuftraegeItem.VorPosIDFieldID);
            }
            set
            {
                this[TempCheflisteLieferbareAuftraegeItem.VorPosIDFieldID] = value;
            }
        }
        [HiddenForDataBinding()]
        [Browsable(false)]
        public int VorPosIDValue
        {
            get
            {
                return this.GetInt32(TempCheflisteLieferbareAuftraegeItem.VorPosIDFieldID);
            }
        }
        #endregion
        
        #region Lieferwoche
        /// <summary>
        /// Stored as a nullable int on its own; nothing here derives it from Liefertermin or checks
        /// that the two agree.
        /// </summary>
        public int? Lieferwoche
        {
            get
            {
                return this.GetNullableInt32(TempCheflisteLieferbareAuftraegeItem.LieferwocheFieldID);
            }
            set
            {
                this[TempCheflisteLieferbareAuftraegeItem.LieferwocheFieldID] = value;
            }
        }
        [HiddenForDataBinding()]
        [Browsable(false)]
        public int LieferwocheValue
        {
            get
            {
                return this.GetInt32(TempCheflisteLieferbareAuftraegeItem.LieferwocheFieldID);
            }
        }
        #endregion
        
        #region Liefertermin
        /// <summary>
        /// Date column read through GetNullableDateTime; a null stays null here, while
        /// LieferterminValue goes through GetDateTime.
        /// </summary>
        public DateTime? Liefertermin
        {
            get
            {
                return this.GetNullableDateTime(TempCheflisteLieferbareAuftraegeItem.LieferterminFieldID);
            }
            set
            {
                this[TempCheflisteLieferbareAuftraegeItem.LieferterminFieldID] = value;
            }
        }
        /// <summary>
        /// Plain DateTime view of Liefertermin for code that cannot take DateTime?; how a null
        /// column is handled is up to the base GetDateTime.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public DateTime LieferterminValue
        {
            get
            {
                return this.GetDateTime(TempCheflisteLieferbareAuftraegeItem.LieferterminFieldID);
            }
        }
        #endregion
        
        #region Artikelnummer
        /// <summary>
        /// Nullable string with a hidden ArtikelnummerValue twin.
        /// </summary>
        public string Artikelnummer
        {
            get
            {
                return this.GetNullableString(TempCheflisteLieferbareAuftraegeItem.ArtikelnummerFieldID);
            }
            set
            {
                this[TempCheflisteLieferbareAuftraegeItem.ArtikelnummerFieldID] = value;
            }
        }
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string ArtikelnummerValue
        {
            get
            {
                return this.GetString(TempCheflisteLieferbareAuftraegeItem.ArtikelnummerFieldID);
            }
        }
        #endregion
        
        #region Belegnummer
        /// <summary>
        /// Held as int?, not string, so leading zeros or letters cannot be stored in this column
        /// through this property.
        /// </summary>
        public int? Belegnummer
        {
            get
            {
                return this.GetNullableInt32(TempCheflisteLieferbareAuftraegeItem.BelegnummerFieldID);
            }
            set
            {
                this[TempCheflisteLieferbareAuftraegeItem.BelegnummerFieldID] = value;
            }
        }
        [HiddenForDataBinding()]
        [Browsable(false)]
        public int BelegnummerValue
        {
            get
            {
                return this.GetInt32(TempCheflisteLieferbareAuftraegeItem.BelegnummerFieldID);
            }
        }
        #endregion
        
        #region Belegjahr
        /// <summary>
        /// Nullable short; BelegjahrValue below reads the same column through GetInt16.
        /// </summary>
        public short? Belegjahr
        {
            get
            {
                return this.GetNullableInt16(TempCheflisteLieferbareAuftraegeItem.BelegjahrFieldID);
            }
            set
            {
                this[TempCheflisteLieferbareAuftraegeItem.BelegjahrFieldID] = value;
            }
        }
        [HiddenForDataBinding()]
        [Browsable(false)]
        public short BelegjahrValue
        {
            get
            {
                return this.GetInt16(TempCheflisteLieferbareAuftraegeItem.BelegjahrFieldID);
            }
        }
        #endregion
        
        #region UmrechnungsFaktorLME
        /// <summary>
        /// Stored factor only; no quantity in this class is converted with it.
        /// </summary>
        public decimal? UmrechnungsFaktorLME
        {
            get
            {
                return this.GetNullableDecimal(TempCheflisteLieferbareAuftraegeItem.UmrechnungsFaktorLMEFieldID);
            }
            set
            {
                this[TempCheflisteLieferbareAuftraegeItem.UmrechnungsFaktorLMEFieldID] = value;
            }
        }
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal UmrechnungsFaktorLMEValue
        {
            get
            {
                return this.GetDecimal(TempCheflisteLieferbareAuftraegeItem.UmrechnungsFaktorLMEFieldID);
            }
        }
        #endregion
        
        #region Bezeichnung1
        /// <summary>
        /// Nullable string with a hidden GetString twin below.
        /// </summary>
        public string Bezeichnung1
        {
            get
            {
                return this.GetNullableString(TempCheflisteLieferbareAuftraegeItem.Bezeichnung1FieldID);
            }
            set
            {
                this[TempCheflisteLieferbareAuftraegeItem.Bezeichnung1FieldID] = value;
            }
        }
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string Bezeichnung1Value
        {
            get
            {
                return this.GetString(TempCheflisteLieferbareAuftraegeItem.Bezeichnung1FieldID);
            }
        }
        #endregion
        
        #region LagerbestandVerfuegbar
        /// <summary>
        /// Stored stock figure; this class compares it with no ordered or delivered quantity.
        /// </summary>
        public decimal? LagerbestandVerfuegbar
        {
            get
            {
                return this.GetNullableDecimal(TempCheflisteLieferbareAuftraegeItem.LagerbestandVerfuegbarFieldID);
            }
            set
            {
                this[TempCheflisteLieferbareAuftraegeItem.LagerbestandVerfuegbarFieldID] = value;
            }
        }
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal LagerbestandVerfuegbarValue
        {
            get
            {
                return this.GetDecimal(TempCheflisteLieferbareAuftraegeItem.LagerbestandVerfuegbarFieldID);
            }
        }
        #endregion
        
        #region A0Empfaenger
        public string A0Empfaenger
        {
            get
            {
                return this.GetNullableString(TempCheflisteLieferbareAuftraegeItem.A0EmpfaengerFieldID);
            }
            set
            {
                this[TempCheflisteLieferbareAuftraegeItem.A0EmpfaengerFieldID] = value;
            }
        }
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string A0EmpfaengerValue
        {
            get
            {
                return this.GetString(TempCheflisteLieferbareAuftraegeItem.A0EmpfaengerFieldID);
            }
        }
        #endregion
        
        #region Bestellt
        /// <summary>
        /// Bestellt, GGGeliefert and Berechnet are separate stored decimals; nothing here computes
        /// an open quantity from them.
        /// </summary>
        public decimal? Bestellt
        {
            get
            {
                return this.GetNullableDecimal(TempCheflisteLieferbareAuftraegeItem.BestelltFieldID);
            }
            set
            {
                this[TempCheflisteLieferbareAuftraegeItem.BestelltFieldID] = value;
            }
        }
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal BestelltValue
        {
            get
            {
                return this.GetDecimal(TempCheflisteLieferbareAuftraegeItem.BestelltFieldID);
            }
        }
        #endregion
        
        #region GGGeliefert
        /// <summary>
        /// Read through GetNullableDecimal; GGGeliefertValue reads the same column as a plain
        /// decimal.
        /// </summary>
        public decimal? GGGeliefert
        {
            get
            {
                return this.GetNullableDecimal(TempCheflisteLieferbareAuftraegeItem.GGGeliefertFieldID);
            }
            set
            {
                this[TempCheflisteLieferbareAuftraegeItem.GGGeliefertFieldID] = value;
            }
        }
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal GGGeliefertValue
        {
            get
            {
                return this.GetDecimal(TempCheflisteLieferbareAuftraegeItem.GGGeliefertFieldID);
            }
        }
        #endregion
        
        #region MengeBasiseinheit
        /// <summary>
        /// Typed as a string column despite the Menge name, so it is read with GetNullableString
        /// rather than a decimal reader.
        /// </summary>
        public string MengeBasiseinheit
        {
            get
            {
                return this.GetNullableString(TempCheflisteLieferbareAuftraegeItem.MengeBasiseinheitFieldID);
            }
            set
            {
                this[TempCheflisteLieferbareAuftraegeItem.MengeBasiseinheitFieldID] = value;
            }
        }
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string MengeBasiseinheitValue
        {
            get
            {
                return this.GetString(TempCheflisteLieferbareAuftraegeItem.MengeBasiseinheitFieldID);
            }
        }
        #endregion
        
        #region Mandant
        /// <summary>
        /// Nullable here, unlike the short Mandant of TempCheflisteItem; the set's Fetch(adapter,
        /// mandant) still filters on this column with a plain short.
        /// </summary>
        public short? Mandant
        {
            get
            {
                return this.GetNullableInt16(TempCheflisteLieferbareAuftraegeItem.MandantFieldID);
            }
            set
            {
                this[TempCheflisteLieferbareAuftraegeItem.MandantFieldID] = value;
            }
        }
        /// <summary>
        /// Same Mandant column through GetInt16 for callers that need a plain short;
        /// Browsable(false) keeps it out of designer property lists.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public short MandantValue
        {
            get
            {
                return this.GetInt16(TempCheflisteLieferbareAuftraegeItem.MandantFieldID);
            }
        }
        #endregion
        
        #region Faktor
        /// <summary>
        /// Stored factor, independent of UmrechnungsFaktorLME; neither is applied to any quantity
        /// in this class.
        /// </summary>
        public decimal? Faktor
        {
            get
            {
                return this.GetNullableDecimal(TempCheflisteLieferbareAuftraegeItem.FaktorFieldID);
            }
            set
            {
                this[TempCheflisteLieferbareAuftraegeItem.FaktorFieldID] = value;
            }
        }
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal FaktorValue
        {
            get
            {
                return this.GetDecimal(TempCheflisteLieferbareAuftraegeItem.FaktorFieldID);
            }
        }
        #endregion
        
        #region AuspraegungID
        /// <summary>
        /// Nullable int; AuspraegungIDValue below reads it as a plain int.
        /// </summary>
        public int? AuspraegungID
        {
            get
            {
                return this.GetNullableInt32(TempCheflisteLieferbareAuftraegeItem.AuspraegungIDFieldID);
            }
            set
            {
                this[TempCheflisteLieferbareAuftraegeItem.AuspraegungIDFieldID] = value;
            }
        }
        [HiddenForDataBinding()]
        [Browsable(false)]
        public int AuspraegungIDValue
        {
            get
            {
                return this.GetInt32(TempCheflisteLieferbareAuftraegeItem.AuspraegungIDFieldID);
            }
        }
        #endregion
        
        #region Index
        /// <summary>
        /// Index and Sortierung are stored nullable ints; neither is used to order rows in this
        /// class or in the set.
        /// </summary>
        public int? Index
        {
            get
            {
                return this.GetNullableInt32(TempCheflisteLieferbareAuftraegeItem.IndexFieldID);
            }
            set
            {
                this[TempCheflisteLieferbareAuftraegeItem.IndexFieldID] = value;
            }
        }
        [HiddenForDataBinding()]
        [Browsable(false)]
        public int IndexValue
        {
            get
            {
                return this.GetInt32(TempCheflisteLieferbareAuftraegeItem.IndexFieldID);
            }
        }
        #endregion
        
        #region Sortierung
        /// <summary>
        /// Read through GetNullableInt32 with a hidden plain-int twin.
        /// </summary>
        public int? Sortierung
        {
            get
            {
                return this.GetNullableInt32(TempCheflisteLieferbareAuftraegeItem.SortierungFieldID);
            }
            set
            {
                this[TempCheflisteLieferbareAuftraegeItem.SortierungFieldID] = value;
            }
        }
        [HiddenForDataBinding()]
        [Browsable(false)]
        public int SortierungValue
        {
            get
            {
                return this.GetInt32(TempCheflisteLieferbareAuftraegeItem.SortierungFieldID);
            }
        }
        #endregion
        
        #region Lagerfuehrung
        /// <summary>
        /// Flag stored as a short: true is written as -1 and false as 0. Reading uses
        /// Convert.ToBoolean, which is true for any nonzero short, so a stored 1 also reads as true
        /// and only 0 reads false.
        /// </summary>
        public bool Lagerfuehrung
        {
            get
            {
                return Convert.ToBoolean(this.GetInt16(TempCheflisteLieferbareAuftraegeItem.LagerfuehrungFieldID));
            }
            set
            {
                if (value)
                {
                    this[TempCheflisteLieferbareAuftraegeItem.LagerfuehrungFieldID] = (short)-1;
                }
                else
                {
                    this[TempCheflisteLieferbareAuftraegeItem.LagerfuehrungFieldID] = (short)0;
                }
            }
        }
        #endregion
        
        #region Erstanlage
        /// <summary>
        /// Nullable date read through GetNullableDateTime; ErstanlageValue gives the same column as
        /// a plain DateTime.
        /// </summary>
        public DateTime? Erstanlage
        {
            get
            {
                return this.GetNullableDateTime(TempCheflisteLieferbareAuftraegeItem.ErstanlageFieldID);
            }
            set
            {
                this[TempCheflisteLieferbareAuftraegeItem.ErstanlageFieldID] = value;
            }
        }
        [HiddenForDataBinding()]
        [Browsable(false)]
        public DateTime ErstanlageValue
        {
            get
            {
                return this.GetDateTime(TempCheflisteLieferbareAuftraegeItem.ErstanlageFieldID);
            }
        }
        #endregion
        
        #region Stueckliste
        /// <summary>
        /// Held as a nullable int rather than a flag, so unlike Lagerfuehrung it is not encoded as
        /// -1/0.
        /// </summary>
        public int? Stueckliste
        {
            get
            {
                return this.GetNullableInt32(TempCheflisteLieferbareAuftraegeItem.StuecklisteFieldID);
            }
            set
            {
                this[TempCheflisteLieferbareAuftraegeItem.StuecklisteFieldID] = value;
            }
        }
        [HiddenForDataBinding()]
        [Browsable(false)]
        public int StuecklisteValue
        {
            get
            {
                return this.GetInt32(TempCheflisteLieferbareAuftraegeItem.StuecklisteFieldID);
            }
        }
        #endregion
        
        #region Einzelpreis
        /// <summary>
        /// Einzelpreis, GesamtpreisInternEW and Rabattbetrag are stored side by side; no total or
        /// discount is computed from them here.
        /// </summary>
        public decimal? Einzelpreis
        {
            get
            {
                return this.GetNullableDecimal(TempCheflisteLieferbareAuftraegeItem.EinzelpreisFieldID);
            }
            set
            {
                this[TempCheflisteLieferbareAuftraegeItem.EinzelpreisFieldID] = value;
            }
        }
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal EinzelpreisValue
        {
            get
            {
                return this.GetDecimal(TempCheflisteLieferbareAuftraegeItem.EinzelpreisFieldID);
            }
        }
        #endregion
        
        #region GesamtpreisInternEW
        /// <summary>
        /// Read through GetNullableDecimal; GesamtpreisInternEWValue reads the same column as a
        /// plain decimal.
        /// </summary>
        public decimal? GesamtpreisInternEW
        {
            get
            {
                return this.GetNullableDecimal(TempCheflisteLieferbareAuftraegeItem.GesamtpreisInternEWFieldID);
            }
            set
            {
                this[TempCheflisteLieferbareAuftraegeItem.GesamtpreisInternEWFieldID] = value;
            }
        }
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal GesamtpreisInternEWValue
        {
            get
            {
                return this.GetDecimal(TempCheflisteLieferbareAuftraegeItem.GesamtpreisInternEWFieldID);
            }
        }
        #endregion
        
        #region Rabattbetrag
        /// <summary>
        /// Nullable decimal with a hidden GetDecimal twin below.
        /// </summary>
        public decimal? Rabattbetrag
        {
            get
            {
                return this.GetNullableDecimal(TempCheflisteLieferbareAuftraegeItem.RabattbetragFieldID);
            }
            set
            {
                this[TempCheflisteLieferbareAuftraegeItem.RabattbetragFieldID] = value;
            }
        }
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal RabattbetragValue
        {
            get
            {
                return this.GetDecimal(TempCheflisteLieferbareAuftraegeItem.RabattbetragFieldID);
            }
        }
        #endregion
        
        #region Teillieferungen
        /// <summary>
        /// Same -1/0 short encoding as Lagerfuehrung; after setting true, a raw GetInt16 read of
        /// the column gives -1.
        /// </summary>
        public bool Teillieferungen
        {
            get
            {
                return Convert.ToBoolean(this.GetInt16(TempCheflisteLieferbareAuftraegeItem.TeillieferungenFieldID));
            }
            set
            {
                if (value)
                {
                    this[TempCheflisteLieferbareAuftraegeItem.TeillieferungenFieldID] = (short)-1;
                }
                else
                {
                    this[TempCheflisteLieferbareAuftraegeItem.TeillieferungenFieldID] = (short)0;
                }
            }
        }
        #endregion
        
        #region Berechnet
        /// <summary>
        /// Nullable decimal; BerechnetValue reads the same column as a plain decimal.
        /// </summary>
        public decimal? Berechnet
        {
            get
            {
                return this.GetNullableDecimal(TempCheflisteLieferbareAuftraegeItem.BerechnetFieldID);
            }
            set
            {
                this[TempCheflisteLieferbareAuftraegeItem.BerechnetFieldID] = value;
            }
        }
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal BerechnetValue
        {
            get
            {
                return this.GetDecimal(TempCheflisteLieferbareAuftraegeItem.BerechnetFieldID);
            }
        }
        #endregion
        
        #region Timestamp
        /// <summary>
        /// Timestamp
        /// </summary>

        [HiddenForDataBinding()]
        [Browsable(false)]
        public byte[] Timestamp
        {
            // Raw bytes from GetBytes; no nullable/Value pair because byte[] is already a
            // reference type.
            get
            {
                return this.GetBytes(TempCheflisteLieferbareAuftraegeItem.TimestampFieldID);
            }
            set
            {
                this[TempCheflisteLieferbareAuftraegeItem.TimestampFieldID] = value;
            }
        }
        #endregion

        #endregion

        #region Model Property
        /// <summary>
        /// Tells the base class the concrete item type; TempCheflisteLieferbareAuftraegeSet returns
        /// this same type from its own EntityType.
        /// </summary>
        public override Type EntityType
        {
            get
            {
                return typeof(TempCheflisteLieferbareAuftraegeItem);
            }
        }
        #endregion

        #region Factory Methods

        /// <summary>
        /// Only attaches the adapter; no row is read, so every column holds whatever a fresh base
        /// item holds.
        /// </summary>
        public static TempCheflisteLieferbareAuftraegeItem Create(IEntityAdapter adapter)
        {
            return new TempCheflisteLieferbareAuftraegeItem()
            {
                Adapter = adapter,
            };
        }

        /// <summary>
        /// Shorthand for the three-argument overload with uncommittedSnapshot set to false.
        /// </summary>
        public static TempCheflisteLieferbareAuftraegeItem Fetch(IEntityAdapter adapter, int iD)
        {
            return Fetch(adapter, iD, false);
        }

        public static TempCheflisteLieferbareAuftraegeItem Fetch(IEntityAdapter adapter, int iD, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
			// The snapshot flag and the ID clause travel to the adapter in the same
			// QueryParameterList.
			parameters.UncommittedSnapshot = uncommittedSnapshot;

            // ID is the only clause, so iD 42 sends a single filter ID = 42; the result when
            // nothing matches depends on the adapter.
            parameters.AddClauseParameter(TempCheflisteLieferbareAuftraegeItem.IDFieldID, iD);

            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Every Fetch overload ends here; callers with their own QueryParameterList can filter on
        /// any FieldID key.
        /// </summary>
        public static TempCheflisteLieferbareAuftraegeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<TempCheflisteLieferbareAuftraegeItem>(parameters);
        }

        /// <summary>
        /// Deletes by key without loading the row: a blank item carrying only the ID goes to
        /// TryDelete, and only IsSucceeded is returned, so other detail in the result is dropped.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, int iD)
        {
            // This item has no Adapter set; the adapter argument performs the delete.
            TempCheflisteLieferbareAuftraegeItem tempCheflisteLieferbareAuftraege = new TempCheflisteLieferbareAuftraegeItem();

            tempCheflisteLieferbareAuftraege.ID = iD;

            return adapter.TryDelete(tempCheflisteLieferbareAuftraege).IsSucceeded;
        }

        #endregion

        /// <summary>
        /// Empty override of the base hook, so a call with any child entity changes nothing on this
        /// item.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        { }

    }
}
