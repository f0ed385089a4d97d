using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// This type represents a typed EntityItem of the EntitySet GSTemplatesSet.
    /// </summary>
    [Serializable]
    public class GSTemplatesItem : EntityItem
    {
        #region Private Fields
        /// <summary>
        /// Field identifier for field: Name.
        /// </summary>
        public const string NameFieldID = "Name";

        /// <summary>
        /// Field identifier for field: HB.
        /// </summary>
        public const string HBFieldID = "HB";

        /// <summary>
        /// Field identifier for field: Mandant.
        /// </summary>
        public const string MandantFieldID = "Mandant";

        /// <summary>
        /// Field identifier for field: TAC.
        /// </summary>
        public const string TACFieldID = "TAC";

        /// <summary>
        /// Field identifier for field: AEName1.
        /// </summary>
        public const string AEName1FieldID = "AEName1";

        /// <summary>
        /// Field identifier for field: AEName2.
        /// </summary>
        public const string AEName2FieldID = "AEName2";

        /// <summary>
        /// Field identifier for field: AEBLZ.
        /// </summary>
        public const string AEBLZFieldID = "AEBLZ";

        /// <summary>
        /// Field identifier for field: AEKtoNr.
        /// </summary>
        public const string AEKtoNrFieldID = "AEKtoNr";

        /// <summary>
        /// Field identifier for field: Buchungstext.
        /// </summary>
        public const string BuchungstextFieldID = "Buchungstext";

        /// <summary>
        /// Field identifier for field: Vwz1.
        /// </summary>
        public const string Vwz1FieldID = "Vwz1";

        /// <summary>
        /// Field identifier for field: Vwz2.
        /// </summary>
        public const string Vwz2FieldID = "Vwz2";

        /// <summary>
        /// Field identifier for field: Vwz3.
        /// </summary>
        public const string Vwz3FieldID = "Vwz3";

        /// <summary>
        /// Field identifier for field: SollKto.
        /// </summary>
        public const string SollKtoFieldID = "SollKto";

        /// <summary>
        /// Field identifier for field: SollKtoTyp.
        /// </summary>
        public const string SollKtoTypFieldID = "SollKtoTyp";

        /// <summary>
        /// Field identifier for field: KstSoll.
        /// </summary>
        public const string KstSollFieldID = "KstSoll";

        /// <summary>
        /// Field identifier for field: KtrSoll.
        /// </summary>
        public const string KtrSollFieldID = "KtrSoll";

        /// <summary>
        /// Field identifier for field: HabenKto.
        /// </summary>
        public const string HabenKtoFieldID = "HabenKto";

        /// <summary>
        /// Field identifier for field: HabenKtoTyp.
        /// </summary>
        public const string HabenKtoTypFieldID = "HabenKtoTyp";

        /// <summary>
        /// Field identifier for field: KstHaben.
        /// </summary>
        public const string KstHabenFieldID = "KstHaben";

        /// <summary>
        /// Field identifier for field: KtrHaben.
        /// </summary>
        public const string KtrHabenFieldID = "KtrHaben";

        /// <summary>
        /// Field identifier for field: Genauigkeit.
        /// </summary>
        public const string GenauigkeitFieldID = "Genauigkeit";

        /// <summary>
        /// Field identifier for field: Gesperrt.
        /// </summary>
        public const string GesperrtFieldID = "Gesperrt";

        /// <summary>
        /// Field identifier for field: Memo.
        /// </summary>
        public const string MemoFieldID = "Memo";

        /// <summary>
        /// Field identifier for field: GSBuchungstext.
        /// </summary>
        public const string GSBuchungstextFieldID = "GSBuchungstext";

        /// <summary>
        /// Field identifier for field: UmsatzNichtBearbeiten.
        /// </summary>
        public const string UmsatzNichtBearbeitenFieldID = "UmsatzNichtBearbeiten";

        /// <summary>
        /// Field identifier for field: Vwz4.
        /// </summary>
        public const string Vwz4FieldID = "Vwz4";

        /// <summary>
        /// Field identifier for field: Vwz5.
        /// </summary>
        public const string Vwz5FieldID = "Vwz5";

        /// <summary>
        /// Field identifier for field: Vwz6.
        /// </summary>
        public const string Vwz6FieldID = "Vwz6";

        /// <summary>
        /// Field identifier for field: VerwendungszweckFormat.
        /// </summary>
        public const string VerwendungszweckFormatFieldID = "VerwendungszweckFormat";

        /// <summary>
        /// Field identifier for field: Timestamp.
        /// </summary>
        public const string TimestampFieldID = "Timestamp";

        #endregion
        #region Constructors

        /// <summary>
        /// Initializes a new instance of the GSTemplatesItem class.
        /// </summary>
        public GSTemplatesItem()
        {
        }

        /// <summary>
        /// Initializes a new instance of the GSTemplatesItem class with the specified key.
        /// </summary>
        public GSTemplatesItem(System.String  name, System.String  hB, System.Int16  mandant)
        {
            // The key has three parts; all three must be set, because Create, Delete and the
            // fetches address the row by Name, HB and Mandant together.
            Name = name;
            HB = hB;
            Mandant = mandant;
        }

        /// <summary>
        /// Initializes a new instance of the GSTemplatesItem class by copying all properties from a given <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.GSTemplatesItem"/> instance.
        /// </summary>
        /// <param name="source">The source instance.</param>
        public GSTemplatesItem(GSTemplatesItem source)
        {
            // Copies every field including the key and Timestamp, so the copy identifies the same
            // row as source.
            Clone(source);
        }
        #endregion

        #region Properties

        /// <summary>
        /// Gets or sets the value of the Name property, map to database field GSTemplates.Name(Required).
        /// <para> Name des Templates.</para>
        /// <para> Required property.</para>
        /// </summary>
        /// <value>The value of the Name property.</value>
        public System.String  Name
        {
            // Name is one part of the three-part key.
            get { return GetString(NameFieldID); }
            set { this[NameFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the value of the HB property, map to database field GSTemplates.HB(Required).
        /// <para> Buchungsart (R=Registerkarte, E=Eingang).</para>
        /// <para> Required property.</para>
        /// </summary>
        /// <value>The value of the HB property.</value>
        public System.String  HB
        {
            // HB is part of the key, so the same Name may exist once for each HB value within a
            // company.
            get { return GetString(HBFieldID); }
            set { this[HBFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the value of the Mandant property, map to database field GSTemplates.Mandant(Required).
        /// <para> Mandant.</para>
        /// <para> Required property.</para>
        /// </summary>
        /// <value>The value of the Mandant property.</value>
        public System.Int16  Mandant
        {
            // Mandant is Int16 here, matching the other statement tables but not
            // GSRueckgabeDetails, which uses Int32.
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the value of the TAC property, map to database field GSTemplates.TAC(Optional).
        /// <para> Textabschlußcode.</para>
        /// </summary>
        /// <value>The value of the TAC property.</value>
        public System.String  TAC
        {
            // Null means no text code is stored for this template.
            get { return GetNullableString(TACFieldID); }
            set { this[TACFieldID] = value; }
        }

        /// <summary>
        /// Provides direct, non-nullable access to the value of the <see cref="TAC" /> property.
        /// <value>The value of the hidden TAC property.</value>
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.String  TACValue
        {
            // Same field as TAC through GetString for callers that cannot handle null.
            get { return GetString(TACFieldID); }
        }

        /// <summary>
        /// Gets or sets the value of the AEName1 property, map to database field GSTemplates.AEName1(Optional).
        /// <para> Auftraggeber/Empfänger Zeile 1.</para>
        /// </summary>
        /// <value>The value of the AEName1 property.</value>
        public System.String  AEName1
        {
            // Null means the template sets no first name line.
            get { return GetNullableString(AEName1FieldID); }
            set { this[AEName1FieldID] = value; }
        }

        /// <summary>
        /// Provides direct, non-nullable access to the value of the <see cref="AEName1" /> property.
        /// <value>The value of the hidden AEName1 property.</value>
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.String  AEName1Value
        {
            // Same field as AEName1 through GetString.
            get { return GetString(AEName1FieldID); }
        }

        /// <summary>
        /// Gets or sets the value of the AEName2 property, map to database field GSTemplates.AEName2(Optional).
        /// <para> Auftraggeber/Empfänger Zeile 2.</para>
        /// </summary>
        /// <value>The value of the AEName2 property.</value>
        public System.String  AEName2
        {
            // Null means the template sets no second name line.
            get { return GetNullableString(AEName2FieldID); }
            set { this[AEName2FieldID] = value; }
        }

        /// <summary>
        /// Provides direct, non-nullable access to the value of the <see cref="AEName2" /> property.
        /// <value>The value of the hidden AEName2 property.</value>
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.String  AEName2Value
        {
            // Same field as AEName2 through GetString.
            get { return GetString(AEName2FieldID); }
        }

        /// <summary>
        /// Gets or sets the value of the AEBLZ property, map to database field GSTemplates.AEBLZ(Optional).
        /// <para> Bankleitzahl von AE.</para>
        /// </summary>
        /// <value>The value of the AEBLZ property.</value>
        public System.String  AEBLZ
        {
            // The bank code is kept as a string so leading zeros are preserved.
            get { return GetNullableString(AEBLZFieldID); }
            set { this[AEBLZFieldID] = value; }
        }

        /// <summary>
        /// Provides direct, non-nullable access to the value of the <see cref="AEBLZ" /> property.
        /// <value>The value of the hidden AEBLZ property.</value>
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.String  AEBLZValue
        {
            // Same field as AEBLZ through GetString.
            get { return GetString(AEBLZFieldID); }
        }

        /// <summary>
        /// Gets or sets the value of the AEKtoNr property, map to database field GSTemplates.AEKtoNr(Optional).
        /// <para> Kontonummer von AE.</para>
        /// </summary>
        /// <value>The value of the AEKtoNr property.</value>
        public System.String  AEKtoNr
        {
            // The account number is a string so leading zeros survive.
            get { return GetNullableString(AEKtoNrFieldID); }
            set { this[AEKtoNrFieldID] = value; }
        }

        /// <summary>
        /// Provides direct, non-nullable access to the value of the <see cref="AEKtoNr" /> property.
        /// <value>The value of the hidden AEKtoNr property.</value>
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.String  AEKtoNrValue
        {
            // Same field as AEKtoNr through GetString.
            get { return GetString(AEKtoNrFieldID); }
        }

        /// <summary>
        /// Gets or sets the value of the Buchungstext property, map to database field GSTemplates.Buchungstext(Optional).
        /// <para> Buchungstext.</para>
        /// </summary>
        /// <value>The value of the Buchungstext property.</value>
        public System.String  Buchungstext
        {
            // Null means the template stores no booking text.
            get { return GetNullableString(BuchungstextFieldID); }
            set { this[BuchungstextFieldID] = value; }
        }

        /// <summary>
        /// Provides direct, non-nullable access to the value of the <see cref="Buchungstext" /> property.
        /// <value>The value of the hidden Buchungstext property.</value>
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.String  BuchungstextValue
        {
            // Same field as Buchungstext through GetString.
            get { return GetString(BuchungstextFieldID); }
        }

        /// <summary>
        /// Gets or sets the value of the Vwz1 property, map to database field GSTemplates.Vwz1(Optional).
        /// <para> Verwendungszweck 1.</para>
        /// </summary>
        /// <value>The value of the Vwz1 property.</value>
        public System.String  Vwz1
        {
            // Null means this purpose line is unset.
            get { return GetNullableString(Vwz1FieldID); }
            set { this[Vwz1FieldID] = value; }
        }

        /// <summary>
        /// Provides direct, non-nullable access to the value of the <see cref="Vwz1" /> property.
        /// <value>The value of the hidden Vwz1 property.</value>
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.String  Vwz1Value
        {
            // Same field as Vwz1 through GetString.
            get { return GetString(Vwz1FieldID); }
        }

        /// <summary>
        /// Gets or sets the value of the Vwz2 property, map to database field GSTemplates.Vwz2(Optional).
        /// <para> Verwendungszweck 2.</para>
        /// </summary>
        /// <value>The value of the Vwz2 property.</value>
        public System.String  Vwz2
        {
            // Null means this purpose line is unset.
            get { return GetNullableString(Vwz2FieldID); }
            set { this[Vwz2FieldID] = value; }
        }

        /// <summary>
        /// Provides direct, non-nullable access to the value of the <see cref="Vwz2" /> property.
        /// <value>The value of the hidden Vwz2 property.</value>
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.String  Vwz2Value
        {
            // Same field as Vwz2 through GetString.
            get { return GetString(Vwz2FieldID); }
        }

        /// <summary>
        /// Gets or sets the value of the Vwz3 property, map to database field GSTemplates.Vwz3(Optional).
        /// <para> Verwendungszweck 3.</para>
        /// </summary>
        /// <value>The value of the Vwz3 property.</value>
        public System.String  Vwz3
        {
            // Null means this purpose line is unset.
            get { return GetNullableString(Vwz3FieldID); }
            set { this[Vwz3FieldID] = value; }
        }

        /// <summary>
        /// Provides direct, non-nullable access to the value of the <see cref="Vwz3" /> property.
        /// <value>The value of the hidden Vwz3 property.</value>
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.String  Vwz3Value
        {
            // Same field as Vwz3 through GetString.
            get { return GetString(Vwz3FieldID); }
        }

        /// <summary>
        /// Gets or sets the value of the SollKto property, map to database field GSTemplates.SollKto(Optional).
        /// <para> Kontonummer zum Sollkonto.</para>
        /// </summary>
        /// <value>The value of the SollKto property.</value>
        public System.String  SollKto
        {
            // The debit account is a string, so account numbers compare as text, not numerically.
            get { return GetNullableString(SollKtoFieldID); }
            set { this[SollKtoFieldID] = value; }
        }

        /// <summary>
        /// Provides direct, non-nullable access to the value of the <see cref="SollKto" /> property.
        /// <value>The value of the hidden SollKto property.</value>
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.String  SollKtoValue
        {
            // Same field as SollKto through GetString.
            get { return GetString(SollKtoFieldID); }
        }

        /// <summary>
        /// Gets or sets the value of the SollKtoTyp property, map to database field GSTemplates.SollKtoTyp(Optional).
        /// <para> Kontotyp vom Sollkonto.</para>
        /// <para>GSTypKontotyp Values: Unbekannt=0, Bankkonto=1, Investkonto=2, EURKasse=3, Auslandskasse=4, KA=5, SachKSt=6, Personenkonto=8, Finanzkonto=10, Anlagekonto=14, Fremdwaehrung=57, Aufwand=98, Ertrag=99 </para>
        /// </summary>
        /// <value>The value of the SollKtoTyp property.</value>
        public System.Nullable<System.Int32>  SollKtoTyp
        {
            // Holds a GSTypKontotyp code; the listed values are sparse, so they cannot be treated
            // as a range, and null is distinct from Unbekannt=0.
            get { return GetNullableInt32(SollKtoTypFieldID); }
            set { this[SollKtoTypFieldID] = value; }
        }

        /// <summary>
        /// Provides direct, non-nullable access to the value of the <see cref="SollKtoTyp" /> property.
        /// <value>The value of the hidden SollKtoTyp property.</value>
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.Int32  SollKtoTypValue
        {
            // Reads through GetInt32, giving a plain int where SollKtoTyp would give null.
            get { return GetInt32(SollKtoTypFieldID); }
        }

        /// <summary>
        /// Gets or sets the value of the KstSoll property, map to database field GSTemplates.KstSoll(Optional).
        /// <para> Kostenstelle zum Sollkonto.</para>
        /// </summary>
        /// <value>The value of the KstSoll property.</value>
        public System.String  KstSoll
        {
            // Null means no cost centre is set on the debit side.
            get { return GetNullableString(KstSollFieldID); }
            set { this[KstSollFieldID] = value; }
        }

        /// <summary>
        /// Provides direct, non-nullable access to the value of the <see cref="KstSoll" /> property.
        /// <value>The value of the hidden KstSoll property.</value>
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.String  KstSollValue
        {
            // Same field as KstSoll through GetString.
            get { return GetString(KstSollFieldID); }
        }

        /// <summary>
        /// Gets or sets the value of the KtrSoll property, map to database field GSTemplates.KtrSoll(Optional).
        /// <para> Kostenträger zum Sollkonto.</para>
        /// </summary>
        /// <value>The value of the KtrSoll property.</value>
        public System.String  KtrSoll
        {
            // Null means no cost object is set on the debit side.
            get { return GetNullableString(KtrSollFieldID); }
            set { this[KtrSollFieldID] = value; }
        }

        /// <summary>
        /// Provides direct, non-nullable access to the value of the <see cref="KtrSoll" /> property.
        /// <value>The value of the hidden KtrSoll property.</value>
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.String  KtrSollValue
        {
            // Same field as KtrSoll through GetString.
            get { return GetString(KtrSollFieldID); }
        }

        /// <summary>
        /// Gets or sets the value of the HabenKto property, map to database field GSTemplates.HabenKto(Optional).
        /// <para> Kontonummer zum Habenkonto.</para>
        /// </summary>
        /// <value>The value of the HabenKto property.</value>
        public System.String  HabenKto
        {
            // The credit account is a string, compared as text.
            get { return GetNullableString(HabenKtoFieldID); }
            set { this[HabenKtoFieldID] = value; }
        }

        /// <summary>
        /// Provides direct, non-nullable access to the value of the <see cref="HabenKto" /> property.
        /// <value>The value of the hidden HabenKto property.</value>
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.String  HabenKtoValue
        {
            // Same field as HabenKto through GetString.
            get { return GetString(HabenKtoFieldID); }
        }

        /// <summary>
        /// Gets or sets the value of the HabenKtoTyp property, map to database field GSTemplates.HabenKtoTyp(Optional).
        /// <para> Kontotyp Habenkonto.</para>
        /// <para>GSTypKontotyp Values: Unbekannt=0, Bankkonto=1, Investkonto=2, EURKasse=3, Auslandskasse=4, KA=5, SachKSt=6, Personenkonto=8, Finanzkonto=10, Anlagekonto=14, Fremdwaehrung=57, Aufwand=98, Ertrag=99 </para>
        /// </summary>
        /// <value>The value of the HabenKtoTyp property.</value>
        public System.Nullable<System.Int32>  HabenKtoTyp
        {
            // Uses the same GSTypKontotyp codes as SollKtoTyp; null is distinct from Unbekannt=0.
            get { return GetNullableInt32(HabenKtoTypFieldID); }
            set { this[HabenKtoTypFieldID] = value; }
        }

        /// <summary>
        /// Provides direct, non-nullable access to the value of the <see cref="HabenKtoTyp" /> property.
        /// <value>The value of the hidden HabenKtoTyp property.</value>
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.Int32  HabenKtoTypValue
        {
            // Reads through GetInt32, giving a plain int where HabenKtoTyp would give null.
            get { return GetInt32(HabenKtoTypFieldID); }
        }

        /// <summary>
        /// Gets or sets the value of the KstHaben property, map to database field GSTemplates.KstHaben(Optional).
        /// <para> Kostenstelle Habenkonto.</para>
        /// </summary>
        /// <value>The value of the KstHaben property.</value>
        public System.String  KstHaben
        {
            // Null means no cost centre is set on the credit side.
            get { return GetNullableString(KstHabenFieldID); }
            set { this[KstHabenFieldID] = value; }
        }

        /// <summary>
        /// Provides direct, non-nullable access to the value of the <see cref="KstHaben" /> property.
        /// <value>The value of the hidden KstHaben property.</value>
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.String  KstHabenValue
        {
            // Same field as KstHaben through GetString.
            get { return GetString(KstHabenFieldID); }
        }

        /// <summary>
        /// Gets or sets the value of the KtrHaben property, map to database field GSTemplates.KtrHaben(Optional).
        /// <para> Kostenträger Habenkonto.</para>
        /// </summary>
        /// <value>The value of the KtrHaben property.</value>
        public System.String  KtrHaben
        {
            // Null means no cost object is set on the credit side.
            get { return GetNullableString(KtrHabenFieldID); }
            set { this[KtrHabenFieldID] = value; }
        }

        /// <summary>
        /// Provides direct, non-nullable access to the value of the <see cref="KtrHaben" /> property.
        /// <value>The value of the hidden KtrHaben property.</value>
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.String  KtrHabenValue
        {
            // Same field as KtrHaben through GetString.
            get { return GetString(KtrHabenFieldID); }
        }

        /// <summary>
        /// Gets or sets the value of the Genauigkeit property, map to database field GSTemplates.Genauigkeit(Optional).
        /// <para> Umsatz-Kontenzuordnung genau Template=1, ungenau Template=0.</para>
        /// <para>GSTypKontenzuordnung Values: ungenau=0, genau=1 </para>
        /// </summary>
        /// <value>The value of the Genauigkeit property.</value>
        public System.Nullable<System.Int16>  Genauigkeit
        {
            // Expected values are 0 (ungenau) and 1 (genau); null means unset and is distinct from
            // 0.
            get { return GetNullableInt16(GenauigkeitFieldID); }
            set { this[GenauigkeitFieldID] = value; }
        }

        /// <summary>
        /// Provides direct, non-nullable access to the value of the <see cref="Genauigkeit" /> property.
        /// <value>The value of the hidden Genauigkeit property.</value>
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.Int16  GenauigkeitValue
        {
            // Reads through GetInt16, giving a plain value where Genauigkeit would give null.
            get { return GetInt16(GenauigkeitFieldID); }
        }

        /// <summary>
        /// Gets or sets the value of the Gesperrt property, map to database field GSTemplates.Gesperrt(Optional).
        /// </summary>
        /// <value>The value of the Gesperrt property.</value>
        public System.Nullable<System.Int16>  Gesperrt
        {
            // Nullable Int16 flag; null means the column holds no value.
            get { return GetNullableInt16(GesperrtFieldID); }
            set { this[GesperrtFieldID] = value; }
        }

        /// <summary>
        /// Provides direct, non-nullable access to the value of the <see cref="Gesperrt" /> property.
        /// <value>The value of the hidden Gesperrt property.</value>
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.Int16  GesperrtValue
        {
            // Same field as Gesperrt through GetInt16.
            get { return GetInt16(GesperrtFieldID); }
        }

        /// <summary>
        /// Gets or sets the value of the Memo property, map to database field GSTemplates.Memo(Optional).
        /// <para> Freitext/Notiz.</para>
        /// </summary>
        /// <value>The value of the Memo property.</value>
        public System.String  Memo
        {
            // Free text; null means no note is stored.
            get { return GetNullableString(MemoFieldID); }
            set { this[MemoFieldID] = value; }
        }

        /// <summary>
        /// Provides direct, non-nullable access to the value of the <see cref="Memo" /> property.
        /// <value>The value of the hidden Memo property.</value>
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.String  MemoValue
        {
            // Same field as Memo through GetString.
            get { return GetString(MemoFieldID); }
        }

        /// <summary>
        /// Gets or sets the value of the GSBuchungstext property, map to database field GSTemplates.GSBuchungstext(Optional).
        /// <para> Buchungstext (inkl. Platzhalter).</para>
        /// </summary>
        /// <value>The value of the GSBuchungstext property.</value>
        public System.String  GSBuchungstext
        {
            // May contain placeholders, so the stored text is not necessarily the final booking
            // text.
            get { return GetNullableString(GSBuchungstextFieldID); }
            set { this[GSBuchungstextFieldID] = value; }
        }

        /// <summary>
        /// Provides direct, non-nullable access to the value of the <see cref="GSBuchungstext" /> property.
        /// <value>The value of the hidden GSBuchungstext property.</value>
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.String  GSBuchungstextValue
        {
            // Same field as GSBuchungstext through GetString.
            get { return GetString(GSBuchungstextFieldID); }
        }

        /// <summary>
        /// Gets or sets the value of the UmsatzNichtBearbeiten property, map to database field GSTemplates.UmsatzNichtBearbeiten(Optional).
        /// <para> Gibt an, ob Umsatz editiert werden kann wenn die Kontenzuordnung nicht &quot;genau&quot; ist.</para>
        /// </summary>
        /// <value>The value of the UmsatzNichtBearbeiten property.</value>
        public System.Nullable<System.Int16>  UmsatzNichtBearbeiten
        {
            // Nullable Int16 flag tied to the Genauigkeit setting; null means unset.
            get { return GetNullableInt16(UmsatzNichtBearbeitenFieldID); }
            set { this[UmsatzNichtBearbeitenFieldID] = value; }
        }

        /// <summary>
        /// Provides direct, non-nullable access to the value of the <see cref="UmsatzNichtBearbeiten" /> property.
        /// <value>The value of the hidden UmsatzNichtBearbeiten property.</value>
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.Int16  UmsatzNichtBearbeitenValue
        {
            // Same field as UmsatzNichtBearbeiten through GetInt16.
            get { return GetInt16(UmsatzNichtBearbeitenFieldID); }
        }

        /// <summary>
        /// Gets or sets the value of the Vwz4 property, map to database field GSTemplates.Vwz4(Optional).
        /// <para> Verwendungszweck 4.</para>
        /// </summary>
        /// <value>The value of the Vwz4 property.</value>
        public System.String  Vwz4
        {
            // Null means this purpose line is unset.
            get { return GetNullableString(Vwz4FieldID); }
            set { this[Vwz4FieldID] = value; }
        }

        /// <summary>
        /// Provides direct, non-nullable access to the value of the <see cref="Vwz4" /> property.
        /// <value>The value of the hidden Vwz4 property.</value>
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.String  Vwz4Value
        {
            // Same field as Vwz4 through GetString.
            get { return GetString(Vwz4FieldID); }
        }

        /// <summary>
        /// Gets or sets the value of the Vwz5 property, map to database field GSTemplates.Vwz5(Optional).
        /// <para> Verwendungszweck 5.</para>
        /// </summary>
        /// <value>The value of the Vwz5 property.</value>
        public System.String  Vwz5
        {
            // Null means this purpose line is unset.
            get { return GetNullableString(Vwz5FieldID); }
            set { this[Vwz5FieldID] = value; }
        }

        /// <summary>
        /// Provides direct, non-nullable access to the value of the <see cref="Vwz5" /> property.
        /// <value>The value of the hidden Vwz5 property.</value>
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.String  Vwz5Value
        {
            // Same field as Vwz5 through GetString.
            get { return GetString(Vwz5FieldID); }
        }

        /// <summary>
        /// Gets or sets the value of the Vwz6 property, map to database field GSTemplates.Vwz6(Optional).
        /// <para> Verwendungszweck 6.</para>
        /// </summary>
        /// <value>The value of the Vwz6 property.</value>
        public System.String  Vwz6
        {
            // Null means this purpose line is unset.
            get { return GetNullableString(Vwz6FieldID); }
            set { this[Vwz6FieldID] = value; }
        }

        /// <summary>
        /// Provides direct, non-nullable access to the value of the <see cref="Vwz6" /> property.
        /// <value>The value of the hidden Vwz6 property.</value>
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.String  Vwz6Value
        {
            // Same field as Vwz6 through GetString.
            get { return GetString(Vwz6FieldID); }
        }

        /// <summary>
        /// Gets or sets the value of the VerwendungszweckFormat property, map to database field GSTemplates.VerwendungszweckFormat(Optional).
        /// <para> Format Verwendungszweck.</para>
        /// <para>GSTypVerwendungszweckFormat Values: Strukturiert=0, RechnungSEPA=1, SCTOnlineBanking=2 </para>
        /// </summary>
        /// <value>The value of the VerwendungszweckFormat property.</value>
        public System.Nullable<System.Int32>  VerwendungszweckFormat
        {
            // Expected codes are 0, 1 and 2 from GSTypVerwendungszweckFormat; null means unset
            // rather than Strukturiert=0.
            get { return GetNullableInt32(VerwendungszweckFormatFieldID); }
            set { this[VerwendungszweckFormatFieldID] = value; }
        }

        /// <summary>
        /// Provides direct, non-nullable access to the value of the <see cref="VerwendungszweckFormat" /> property.
        /// <value>The value of the hidden VerwendungszweckFormat property.</value>
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.Int32  VerwendungszweckFormatValue
        {
            // Reads through GetInt32, giving a plain int where VerwendungszweckFormat would give
            // null.
            get { return GetInt32(VerwendungszweckFormatFieldID); }
        }

        /// <summary>
        /// Gets or sets the value of the Timestamp property, map to database field GSTemplates.Timestamp(Optional).
        /// <para> DB-Trackingspalte.</para>
        /// </summary>
        /// <value>The value of the Timestamp property.</value>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.Byte[]  Timestamp
        {
            // Row version maintained by the database, hidden from binding so it is not shown or
            // edited.
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }

        /// <summary>
        /// Gets the type of the GSTemplatesItem.
        /// </summary>
        /// <value>The <see cref="Type"/> of the <see cref="GSTemplatesItem"/>.</value>
        public override Type EntityType
        {
            get
            {
                // Must return this class to match what GSTemplatesSet reports for its items.
                return typeof(GSTemplatesItem);
            }
        }

        #endregion


        #region CRUD Functions

        /// <summary>
        /// Creates a new instance of the GSTemplatesItem class.
        /// </summary>
        /// <param name="adapter">The adapter the instance should get bound to.</param>
        /// <param name="name">The Name.</param>
        /// <param name="hB">The HB.</param>
        /// <param name="mandant">The Mandant.</param>
        /// <returns>
        /// A <see cref="GSTemplatesItem"/>.
        /// </returns>
        public static GSTemplatesItem Create(IEntityAdapter adapter, System.String  name, System.String  hB, System.Int16  mandant)
        {
            // Sets all three key parts; the item stays in memory until saved through the adapter
            // bound next.
            GSTemplatesItem newItem = new GSTemplatesItem(name, hB, mandant);
            // Binding the adapter lets the item be saved later without passing the adapter again.
            newItem.Adapter = adapter;
            return newItem;
        }

        /// <summary>
        /// Fetch a typed GSTemplatesItem.
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <returns>
        /// A <see cref="GSTemplatesItem"/> typed instance.
        /// </returns>
        public static GSTemplatesItem Fetch(IEntityAdapter adapter, System.String  name, System.String  hB, System.Int16  mandant)
        {
            // Passing false limits the read to committed data.
            return GSTemplatesItem.Fetch(adapter, name, hB, mandant, false);
        }

        /// <summary>
        /// Fetch a typed GSTemplatesItem.
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <param name="uncommittedSnapshot"><b>True</b> if the result can contain data from transactions that are not already committed.</param>
        /// <param name="name">The Name.</param>
        /// <param name="hB">The HB.</param>
        /// <param name="mandant">The Mandant.</param>
        /// <returns>
        /// A <see cref="GSTemplatesItem"/> typed instance.
        /// </returns>
        public static GSTemplatesItem Fetch(IEntityAdapter adapter, System.String  name, System.String  hB, System.Int16  mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // All three key parts go into the clause, so at most one row matches.
            parameters.AddClauseParameter(NameFieldID, name);
            parameters.AddClauseParameter(HBFieldID, hB);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            return GSTemplatesItem.Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetch a typed set of GSTemplatesSet items, returned as the real type (<see cref="GSTemplatesItem"/>).
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <param name="parameters">The QueryParameterList for the item.</param>
        /// <returns>
        /// A <see cref="GSTemplatesItem"/> typed instance, or null if the primary key does not exist.
        /// </returns>
        public static GSTemplatesItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // Returns null when no row has this key.
            return adapter.Fetch<GSTemplatesItem>(parameters);
        }

        /// <summary>
        /// Deletes the GSTemplatesItem with the specified primary key from the database.
        /// </summary>
        /// <param name="adapter">The adapter, the instances belongs to.</param>
        /// <param name="name">The Name.</param>
        /// <param name="hB">The HB.</param>
        /// <param name="mandant">The Mandant.</param>
        /// <returns>
        /// True if the deletion was successful, false if not.
        /// </returns>
        public static bool Delete(IEntityAdapter adapter, System.String  name, System.String  hB, System.Int16  mandant)
        {
            // A key-only temporary item addresses the row; no fetch is done beforehand.
            GSTemplatesItem tempItem = new GSTemplatesItem(name, hB, mandant);
            // Returns false rather than throwing when the delete does not succeed.
            return adapter.TryDelete(tempItem).IsSucceeded;
        }
        #endregion

        #region Update Function

        /// <summary>
        /// Performs checks by the constrains in the EntitySet before the update gets performed.
        /// </summary>
        /// <param name="childEntity">The child entity.</param>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }

        #endregion

    }
}
