using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// This type represents a typed EntityItem of the EntitySet GSRueckgabeDetailsSet.
    /// </summary>
    [Serializable]
    public class GSRueckgabeDetailsItem : EntityItem
    {
        #region Private Fields
        /// <summary>
        /// Field identifier for field:  Mandant
        /// </summary>
        public const string MandantFieldID = "Mandant";

        /// <summary>
        /// Field identifier for field:  RueckgabeGrund
        /// </summary>
        public const string RueckgabeGrundFieldID = "RueckgabeGrund";

        /// <summary>
        /// Field identifier for field:  RueckgabeErlaeuterung
        /// </summary>
        public const string RueckgabeErlaeuterungFieldID = "RueckgabeErlaeuterung";

        /// <summary>
        /// Field identifier for field:  ProtokollText
        /// </summary>
        public const string ProtokollTextFieldID = "ProtokollText";

        /// <summary>
        /// Field identifier for field:  ZahlungsKonditionGebuehrenOp
        /// </summary>
        public const string ZahlungsKonditionGebuehrenOpFieldID = "ZahlungsKonditionGebuehrenOp";

        /// <summary>
        /// Field identifier for field:  MandatAktivierungsStatus
        /// </summary>
        public const string MandatAktivierungsStatusFieldID = "MandatAktivierungsStatus";

        /// <summary>
        /// Field identifier for field:  OpKlareung
        /// </summary>
        public const string OpKlareungFieldID = "OpKlareung";

        /// <summary>
        /// Field identifier for field:  OpKeinMahnlauf
        /// </summary>
        public const string OpKeinMahnlaufFieldID = "OpKeinMahnlauf";

        /// <summary>
        /// Field identifier for field:  Liefersperre
        /// </summary>
        public const string LiefersperreFieldID = "Liefersperre";

        /// <summary>
        /// Field identifier for field:  Weiterbelastung
        /// </summary>
        public const string WeiterbelastungFieldID = "Weiterbelastung";

        /// <summary>
        /// Field identifier for field:  WeiterbelastungGebuehr
        /// </summary>
        public const string WeiterbelastungGebuehrFieldID = "WeiterbelastungGebuehr";

        /// <summary>
        /// Field identifier for field:  Timestamp
        /// </summary>
        public const string TimestampFieldID = "Timestamp";

        #endregion
        #region Constructors

        /// <summary>
        /// Initializes a new instance of the GSRueckgabeDetailsItem class.
        /// </summary>
        public GSRueckgabeDetailsItem()
        {
        }

        /// <summary>
        /// Initializes a new instance of the GSRueckgabeDetailsItem class with the specified key.
        /// </summary>
        public GSRueckgabeDetailsItem(System.Int32  mandant, System.String  rueckgabeGrund)
        {
            // Unlike the other entities here, Mandant is an Int32 in this record, so callers
            // cannot pass the Int16 company numbers used elsewhere without a conversion.
            Mandant = mandant;
            // RueckgabeGrund is the second half of the key and must be set together with Mandant.
            RueckgabeGrund = rueckgabeGrund;
        }

        /// <summary>
        /// Initializes a new instance of the GSRueckgabeDetailsItem class by copying all properties from a given <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.GSRueckgabeDetailsItem"/> instance.
        /// </summary>
        /// <param name="source">The source instance.</param>
        public GSRueckgabeDetailsItem(GSRueckgabeDetailsItem source)
        {
            // Copies all fields including the key and Timestamp, so the copy refers to the same
            // row as source.
            Clone(source);
        }
        #endregion

        #region Properties

        /// <summary>
        /// Gets or sets the value of the Mandant property, map to database field GSRueckgabeDetails.Mandant(Required).
        /// <para> Mandant.</para>
        /// <para> Required property.</para>
        /// </summary>
        /// <value>The value of the Mandant property.</value>
        public System.Int32  Mandant
        {
            // Mandant is the Int32 half of the primary key of this table.
            get { return GetInt32(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the value of the RueckgabeGrund property, map to database field GSRueckgabeDetails.RueckgabeGrund(Required).
        /// <para> Grund für den Rückgabeartikel.</para>
        /// <para> Required property.</para>
        /// </summary>
        /// <value>The value of the RueckgabeGrund property.</value>
        public System.String  RueckgabeGrund
        {
            // RueckgabeGrund is a string key, so lookups compare it as text, not as a number.
            get { return GetString(RueckgabeGrundFieldID); }
            set { this[RueckgabeGrundFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the value of the RueckgabeErlaeuterung property, map to database field GSRueckgabeDetails.RueckgabeErlaeuterung(Optional).
        /// <para> Textausgabe, die in den Beständen erscheint.</para>
        /// </summary>
        /// <value>The value of the RueckgabeErlaeuterung property.</value>
        public System.String  RueckgabeErlaeuterung
        {
            // Returns null when the column holds no value; use RueckgabeErlaeuterungValue where a
            // non-null string is needed.
            get { return GetNullableString(RueckgabeErlaeuterungFieldID); }
            set { this[RueckgabeErlaeuterungFieldID] = value; }
        }

        /// <summary>
        /// Provides direct, non-nullable access to the value of the <see cref="RueckgabeErlaeuterung" /> property.
        /// <value>The value of the hidden RueckgabeErlaeuterung property.</value>
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.String  RueckgabeErlaeuterungValue
        {
            // Read-only and hidden from binding; it reads the same field as RueckgabeErlaeuterung
            // through GetString instead of GetNullableString.
            get { return GetString(RueckgabeErlaeuterungFieldID); }
        }

        /// <summary>
        /// Gets or sets the value of the ProtokollText property, map to database field GSRueckgabeDetails.ProtokollText(Optional).
        /// <para> Textausgabe, die in den Finanzjournalen erscheint.</para>
        /// </summary>
        /// <value>The value of the ProtokollText property.</value>
        public System.String  ProtokollText
        {
            // Null means no log text is stored for this return reason.
            get { return GetNullableString(ProtokollTextFieldID); }
            set { this[ProtokollTextFieldID] = value; }
        }

        /// <summary>
        /// Provides direct, non-nullable access to the value of the <see cref="ProtokollText" /> property.
        /// <value>The value of the hidden ProtokollText property.</value>
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.String  ProtokollTextValue
        {
            // Same field as ProtokollText, read through GetString for callers that cannot handle
            // null.
            get { return GetString(ProtokollTextFieldID); }
        }

        /// <summary>
        /// Gets or sets the value of the ZahlungsKonditionGebuehrenOp property, map to database field GSRueckgabeDetails.ZahlungsKonditionGebuehrenOp(Optional).
        /// <para> Hier wird eine konkrete Zahlungsbedingung hinterlegt, die für die Gebühren verwendet werden soll.</para>
        /// </summary>
        /// <value>The value of the ZahlungsKonditionGebuehrenOp property.</value>
        public System.String  ZahlungsKonditionGebuehrenOp
        {
            // Null means no specific payment condition is set for fees of this return reason.
            get { return GetNullableString(ZahlungsKonditionGebuehrenOpFieldID); }
            set { this[ZahlungsKonditionGebuehrenOpFieldID] = value; }
        }

        /// <summary>
        /// Provides direct, non-nullable access to the value of the <see cref="ZahlungsKonditionGebuehrenOp" /> property.
        /// <value>The value of the hidden ZahlungsKonditionGebuehrenOp property.</value>
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.String  ZahlungsKonditionGebuehrenOpValue
        {
            // Same field as ZahlungsKonditionGebuehrenOp, read through GetString.
            get { return GetString(ZahlungsKonditionGebuehrenOpFieldID); }
        }

        /// <summary>
        /// Gets or sets the value of the MandatAktivierungsStatus property, map to database field GSRueckgabeDetails.MandatAktivierungsStatus(Optional).
        /// <para> 0=Nicht ändern, 1=Wieder aktivieren, 2=Deaktivieren.</para>
        /// <para>GSTypMandatAktivierungsstatus Values: NichtAendern=0, WiederAktivieren=1, Deaktivieren=2 </para>
        /// </summary>
        /// <value>The value of the MandatAktivierungsStatus property.</value>
        public System.Nullable<System.Int32>  MandatAktivierungsStatus
        {
            // Expected codes are 0, 1 and 2 as listed in the summary; null means no value is
            // stored, which is not the same as 0.
            get { return GetNullableInt32(MandatAktivierungsStatusFieldID); }
            set { this[MandatAktivierungsStatusFieldID] = value; }
        }

        /// <summary>
        /// Provides direct, non-nullable access to the value of the <see cref="MandatAktivierungsStatus" /> property.
        /// <value>The value of the hidden MandatAktivierungsStatus property.</value>
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.Int32  MandatAktivierungsStatusValue
        {
            // Reads the field through GetInt32, so it gives a plain int where the nullable
            // property would give null.
            get { return GetInt32(MandatAktivierungsStatusFieldID); }
        }

        /// <summary>
        /// Gets or sets the value of the OpKlareung property, map to database field GSRueckgabeDetails.OpKlareung(Optional).
        /// <para> Opklärung aktivieren.</para>
        /// </summary>
        /// <value>The value of the OpKlareung property.</value>
        public System.Nullable<System.Int32>  OpKlareung
        {
            // Nullable, so an unset value is distinguishable from an explicit 0.
            get { return GetNullableInt32(OpKlareungFieldID); }
            set { this[OpKlareungFieldID] = value; }
        }

        /// <summary>
        /// Provides direct, non-nullable access to the value of the <see cref="OpKlareung" /> property.
        /// <value>The value of the hidden OpKlareung property.</value>
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.Int32  OpKlareungValue
        {
            // Same field as OpKlareung through GetInt32.
            get { return GetInt32(OpKlareungFieldID); }
        }

        /// <summary>
        /// Gets or sets the value of the OpKeinMahnlauf property, map to database field GSRueckgabeDetails.OpKeinMahnlauf(Optional).
        /// </summary>
        /// <value>The value of the OpKeinMahnlauf property.</value>
        public System.Nullable<System.Int32>  OpKeinMahnlauf
        {
            // Nullable integer flag; null means the column holds no value.
            get { return GetNullableInt32(OpKeinMahnlaufFieldID); }
            set { this[OpKeinMahnlaufFieldID] = value; }
        }

        /// <summary>
        /// Provides direct, non-nullable access to the value of the <see cref="OpKeinMahnlauf" /> property.
        /// <value>The value of the hidden OpKeinMahnlauf property.</value>
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.Int32  OpKeinMahnlaufValue
        {
            // Same field as OpKeinMahnlauf through GetInt32.
            get { return GetInt32(OpKeinMahnlaufFieldID); }
        }

        /// <summary>
        /// Gets or sets the value of the Liefersperre property, map to database field GSRueckgabeDetails.Liefersperre(Optional).
        /// </summary>
        /// <value>The value of the Liefersperre property.</value>
        public System.Nullable<System.Int32>  Liefersperre
        {
            // Nullable integer flag; null means the column holds no value.
            get { return GetNullableInt32(LiefersperreFieldID); }
            set { this[LiefersperreFieldID] = value; }
        }

        /// <summary>
        /// Provides direct, non-nullable access to the value of the <see cref="Liefersperre" /> property.
        /// <value>The value of the hidden Liefersperre property.</value>
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.Int32  LiefersperreValue
        {
            // Same field as Liefersperre through GetInt32.
            get { return GetInt32(LiefersperreFieldID); }
        }

        /// <summary>
        /// Gets or sets the value of the Weiterbelastung property, map to database field GSRueckgabeDetails.Weiterbelastung(Optional).
        /// <para> Einordnung zu aktivierte Weitergabe</para>
        /// <para>GSTypWeiterbelastung Values: Keine=0, Referenz=1, Ausgabeartikel=2 </para>
        /// </summary>
        /// <value>The value of the Weiterbelastung property.</value>
        public System.Nullable<System.Int32>  Weiterbelastung
        {
            // Expected codes are 0, 1 and 2 from GSTypWeiterbelastung; null means unset rather
            // than 0.
            get { return GetNullableInt32(WeiterbelastungFieldID); }
            set { this[WeiterbelastungFieldID] = value; }
        }

        /// <summary>
        /// Provides direct, non-nullable access to the value of the <see cref="Weiterbelastung" /> property.
        /// <value>The value of the hidden Weiterbelastung property.</value>
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.Int32  WeiterbelastungValue
        {
            // Same field as Weiterbelastung through GetInt32.
            get { return GetInt32(WeiterbelastungFieldID); }
        }

        /// <summary>
        /// Gets or sets the value of the WeiterbelastungGebuehr property, map to database field GSRueckgabeDetails.WeiterbelastungGebuehr(Optional).
        /// <para> Weiterbelastung in Prozent</para>
        /// </summary>
        /// <value>The value of the WeiterbelastungGebuehr property.</value>
        public System.Nullable<System.Decimal>  WeiterbelastungGebuehr
        {
            // A percentage kept as decimal so the fee share carries no binary rounding error; for
            // example 2.5 means 2.5 percent.
            get { return GetNullableDecimal(WeiterbelastungGebuehrFieldID); }
            set { this[WeiterbelastungGebuehrFieldID] = value; }
        }

        /// <summary>
        /// Provides direct, non-nullable access to the value of the <see cref="WeiterbelastungGebuehr" /> property.
        /// <value>The value of the hidden WeiterbelastungGebuehr property.</value>
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.Decimal  WeiterbelastungGebuehrValue
        {
            // Same field as WeiterbelastungGebuehr through GetDecimal, giving a plain decimal
            // instead of a nullable one.
            get { return GetDecimal(WeiterbelastungGebuehrFieldID); }
        }

        /// <summary>
        /// Gets or sets the value of the Timestamp property, map to database field GSRueckgabeDetails.Timestamp(Optional).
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
        /// Gets the type of the GSRueckgabeDetailsItem.
        /// </summary>
        /// <value>The <see cref="Type"/> of the <see cref="GSRueckgabeDetailsItem"/>.</value>
        public override Type EntityType
        {
            get
            {
                // Must return this class to match what GSRueckgabeDetailsSet reports for its
                // items.
                return typeof(GSRueckgabeDetailsItem);
            }
        }

        #endregion


        #region CRUD Functions

        /// <summary>
        /// Creates a new instance of the GSRueckgabeDetailsItem class.
        /// </summary>
        /// <param name="adapter">The adapter the instance should get bound to.</param>
        /// <param name="mandant">The Mandant.</param>
        /// <param name="rueckgabeGrund">The RueckgabeGrund.</param>
        /// <returns>
        /// A <see cref="GSRueckgabeDetailsItem"/>.
        /// </returns>
        public static GSRueckgabeDetailsItem Create(IEntityAdapter adapter, System.Int32  mandant, System.String  rueckgabeGrund)
        {
            // Builds the item with its key only; it stays in memory until saved through the
            // adapter bound next.
            GSRueckgabeDetailsItem newItem = new GSRueckgabeDetailsItem(mandant, rueckgabeGrund);
            // Binding the adapter lets the item be saved later without passing the adapter again.
            newItem.Adapter = adapter;
            return newItem;
        }

        /// <summary>
        /// Fetch a typed GSRueckgabeDetailsItem.
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <returns>
        /// A <see cref="GSRueckgabeDetailsItem"/> typed instance.
        /// </returns>
        public static GSRueckgabeDetailsItem Fetch(IEntityAdapter adapter, System.Int32  mandant, System.String  rueckgabeGrund)
        {
            // Passing false limits the read to committed data.
            return GSRueckgabeDetailsItem.Fetch(adapter, mandant, rueckgabeGrund, false);
        }

        /// <summary>
        /// Fetch a typed GSRueckgabeDetailsItem.
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <param name="uncommittedSnapshot"><b>True</b> if the result can contain data from transactions that are not already committed.</param>
        /// <param name="mandant">The Mandant.</param>
        /// <param name="rueckgabeGrund">The RueckgabeGrund.</param>
        /// <returns>
        /// A <see cref="GSRueckgabeDetailsItem"/> typed instance.
        /// </returns>
        public static GSRueckgabeDetailsItem Fetch(IEntityAdapter adapter, System.Int32  mandant, System.String  rueckgabeGrund, bool uncommittedSnapshot)
        {
            // Both key fields go into the clause, so at most one row can match.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(MandantFieldID, mandant);
            parameters.AddClauseParameter(RueckgabeGrundFieldID, rueckgabeGrund);
            return GSRueckgabeDetailsItem.Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetch a typed set of GSRueckgabeDetailsSet items, returned as the real type (<see cref="GSRueckgabeDetailsItem"/>).
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <param name="parameters">The QueryParameterList for the item.</param>
        /// <returns>
        /// A <see cref="GSRueckgabeDetailsItem"/> typed instance, or null if the primary key does not exist.
        /// </returns>
        public static GSRueckgabeDetailsItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // Returns null when no row matches the key; callers must check before use.
            return adapter.Fetch<GSRueckgabeDetailsItem>(parameters);
        }

        /// <summary>
        /// Deletes the GSRueckgabeDetailsItem with the specified primary key from the database.
        /// </summary>
        /// <param name="adapter">The adapter, the instances belongs to.</param>
        /// <param name="mandant">The Mandant.</param>
        /// <param name="rueckgabeGrund">The RueckgabeGrund.</param>
        /// <returns>
        /// True if the deletion was successful, false if not.
        /// </returns>
        public static bool Delete(IEntityAdapter adapter, System.Int32  mandant, System.String  rueckgabeGrund)
        {
            // A key-only temporary item addresses the row to delete; no fetch happens first.
            GSRueckgabeDetailsItem tempItem = new GSRueckgabeDetailsItem(mandant, rueckgabeGrund);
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
