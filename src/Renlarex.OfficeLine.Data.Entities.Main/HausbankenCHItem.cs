using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// A strong-named, <see cref="Component"/> based implementation of a HausbankenCHItem.
	/// </summary>
	[Serializable]
	public class HausbankenCHItem : EntityItem
	{
		/// <summary>
		/// Provides the identifier for the <see cref="HB"/> field.
		/// </summary>
		public const String HBFieldID = "HB";

		/// <summary>
		/// Provides the identifier for the <see cref="Mandant"/> field.
		/// </summary>
		public const String MandantFieldID = "Mandant";

		/// <summary>
		/// Provides the identifier for the <see cref="BLZ"/> field.
		/// </summary>
		public const String BLZFieldID = "BLZ";

		/// <summary>
		/// Provides the identifier for the <see cref="Konto"/> field.
		/// </summary>
		public const String KontoFieldID = "Konto";

		/// <summary>
		/// Provides the identifier for the <see cref="LaufNrScheck"/> field.
		/// </summary>
		public const String laufNrScheckFieldID = "laufNrScheck";

		/// <summary>
		/// Provides the identifier for the <see cref="LaufNrSAD"/> field.
		/// </summary>
		public const String laufNrSADFieldID = "laufNrSAD";

		/// <summary>
		/// Provides the identifier for the <see cref="LaufNrBAD"/> field.
		/// </summary>
		public const String laufNrBADFieldID = "laufNrBAD";

		/// <summary>
		/// Provides the identifier for the <see cref="DTATeilnehmer"/> field.
		/// </summary>
		public const String DTATeilnehmerFieldID = "DTATeilnehmer";

		/// <summary>
		/// Provides the identifier for the <see cref="BESRTeilnehmer"/> field.
		/// </summary>
		public const String BESRTeilnehmerFieldID = "BESRTeilnehmer";

		/// <summary>
		/// Provides the identifier for the <see cref="BESRKonto"/> field.
		/// </summary>
		public const String BESRKontoFieldID = "BESRKonto";

		/// <summary>
		/// Provides the identifier for the <see cref="Banktyp"/> field.
		/// </summary>
		public const String BanktypFieldID = "Banktyp";

		/// <summary>
		/// Provides the identifier for the <see cref="TaxKonto"/> field.
		/// </summary>
		public const String TaxKontoFieldID = "TaxKonto";

		/// <summary>
		/// Provides the identifier for the <see cref="BADTeilnehmer"/> field.
		/// </summary>
		public const String BADTeilnehmerFieldID = "BADTeilnehmer";

		/// <summary>
		/// Provides the identifier for the <see cref="ReferenzNrLaenge"/> field.
		/// </summary>
		public const String ReferenzNrLaengeFieldID = "ReferenzNrLaenge";

		/// <summary>
		/// Provides the identifier for the <see cref="ReferenzNrFormat"/> field.
		/// </summary>
		public const String ReferenzNrFormatFieldID = "ReferenzNrFormat";

		/// <summary>
		/// Provides the identifier for the <see cref="IBAN"/> field.
		/// </summary>
		public const String IBANFieldID = "IBAN";

		/// <summary>
		/// Provides the identifier for the <see cref="BIC"/> field.
		/// </summary>
		public const String BICFieldID = "BIC";

		/// <summary>
		/// Provides the identifier for the <see cref="SepaZahlungsverkehr"/> field.
		/// </summary>
		public const String SepaZahlungsverkehrFieldID = "SepaZahlungsverkehr";

		/// <summary>
		/// Provides the identifier for the <see cref="RSPID"/> field.
		/// </summary>
		public const String RSPIDFieldID = "RSPID";

		/// <summary>
		/// Provides the identifier for the <see cref="Timestamp"/> field.
		/// </summary>
		public const String TimestampFieldID = "Timestamp";

		/// <summary>
		/// Initialize a new instance of the <see cref="HausbankenCHItem"/> class.
		/// </summary>
		public HausbankenCHItem() {}
		
		/// <summary>
		/// Initialize a new instance of the <see cref="HausbankenCHItem"/> class.
		/// </summary>
		/// <param name="hB">The value of the field <b>HB</b></param>
		/// <param name="mandant">The value of the field <b>Mandant</b></param>
		public HausbankenCHItem( 
			System.String hB
			,System.Int16 mandant
		)
		{
			// HB and Mandant together form the key that Fetch, Delete and FindItem match on, so
			// the key constructor sets these two and no other field.
			HB = hB;
			Mandant = mandant;
		}
		
		/// <summary>
		/// Initialize a new instance of the <see cref="HausbankenCHItem"/> class.
		/// </summary>
		/// <param name="source">The <see cref="HausbankenCHItem"/> instance to copy.</param>
		public HausbankenCHItem(HausbankenCHItem source) 
		{
			// Clone copies the field values of source into this new instance; the adapter is not
			// copied here.
			Clone(source);
		}
		
		/// <summary>
		/// Gets or sets the value of the field <b>HB</b>.
		/// </summary>
		/// <value>A <b>System.String</b> that represents the value of the field.</value>
		public System.String HB
		{
			// HB is a key field and is read with GetString; the optional fields below are read
			// with the GetNullable accessors.
			get { return GetString(HBFieldID); }
			set { this[HBFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the field <b>Mandant</b>.
		/// </summary>
		/// <value>A <b>System.Int16</b> that represents the value of the field.</value>
		public System.Int16 Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the field <b>BLZ</b>.
		/// </summary>
		/// <value>A <b>System.String</b> that represents the value of the field.</value>
		public System.String BLZ
		{
			// BLZ may be absent in the row, so this accessor can return null; BLZValue reads the
			// same field with GetString.
			get { return GetNullableString(BLZFieldID); }
			set { this[BLZFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the field <b>BLZ</b>.
		/// </summary>
		/// <value>A <b>System.String</b> that represents the value of the field.</value>
		[Browsable(false)]
		[HiddenForDataBinding]
		public System.String BLZValue {
			// This Value accessor reads the same field as BLZ through GetString and is hidden from
			// browsing and data binding, so it does not show up as a second column.
			get { return GetString(BLZFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the field <b>Konto</b>.
		/// </summary>
		/// <value>A <b>System.String</b> that represents the value of the field.</value>
		public System.String Konto
		{
			get { return GetNullableString(KontoFieldID); }
			set { this[KontoFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the field <b>Konto</b>.
		/// </summary>
		/// <value>A <b>System.String</b> that represents the value of the field.</value>
		[Browsable(false)]
		[HiddenForDataBinding]
		public System.String KontoValue {
			get { return GetString(KontoFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the field <b>LaufNrScheck</b>.
		/// </summary>
		/// <value>A <b>System.Decimal</b> that represents the value of the field.</value>
		public System.Decimal? LaufNrScheck
		{
			// The field identifier begins with a lower case l; only laufNrScheckFieldID matches
			// it, and the property name is not the field name.
			get { return GetNullableDecimal(laufNrScheckFieldID); }
			set { this[laufNrScheckFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the field <b>LaufNrScheck</b>.
		/// </summary>
		/// <value>A <b>System.Decimal</b> that represents the value of the field.</value>
		[Browsable(false)]
		[HiddenForDataBinding]
		public System.Decimal LaufNrScheckValue {
			get { return GetDecimal(laufNrScheckFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the field <b>LaufNrSAD</b>.
		/// </summary>
		/// <value>A <b>System.Int16</b> that represents the value of the field.</value>
		public System.Int16? LaufNrSAD
		{
			// laufNrSAD is also stored under a lower case identifier; its value is an Int16, not a
			// Decimal like laufNrScheck, so it holds far smaller numbers.
			get { return GetNullableInt16(laufNrSADFieldID); }
			set { this[laufNrSADFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the field <b>LaufNrSAD</b>.
		/// </summary>
		/// <value>A <b>System.Int16</b> that represents the value of the field.</value>
		[Browsable(false)]
		[HiddenForDataBinding]
		public System.Int16 LaufNrSADValue {
			// This reads the same lower case laufNrSAD field as LaufNrSAD, through GetInt16.
			get { return GetInt16(laufNrSADFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the field <b>LaufNrBAD</b>.
		/// </summary>
		/// <value>A <b>System.Int16</b> that represents the value of the field.</value>
		public System.Int16? LaufNrBAD
		{
			// laufNrBAD uses a lower case identifier and is an Int16, the same as laufNrSAD.
			get { return GetNullableInt16(laufNrBADFieldID); }
			set { this[laufNrBADFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the field <b>LaufNrBAD</b>.
		/// </summary>
		/// <value>A <b>System.Int16</b> that represents the value of the field.</value>
		[Browsable(false)]
		[HiddenForDataBinding]
		public System.Int16 LaufNrBADValue {
			// This reads the same lower case laufNrBAD field as LaufNrBAD, through GetInt16.
			get { return GetInt16(laufNrBADFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the field <b>DTATeilnehmer</b>.
		/// </summary>
		/// <value>A <b>System.String</b> that represents the value of the field.</value>
		public System.String DTATeilnehmer
		{
			get { return GetNullableString(DTATeilnehmerFieldID); }
			set { this[DTATeilnehmerFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the field <b>DTATeilnehmer</b>.
		/// </summary>
		/// <value>A <b>System.String</b> that represents the value of the field.</value>
		[Browsable(false)]
		[HiddenForDataBinding]
		public System.String DTATeilnehmerValue {
			get { return GetString(DTATeilnehmerFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the field <b>BESRTeilnehmer</b>.
		/// </summary>
		/// <value>A <b>System.String</b> that represents the value of the field.</value>
		public System.String BESRTeilnehmer
		{
			get { return GetNullableString(BESRTeilnehmerFieldID); }
			set { this[BESRTeilnehmerFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the field <b>BESRTeilnehmer</b>.
		/// </summary>
		/// <value>A <b>System.String</b> that represents the value of the field.</value>
		[Browsable(false)]
		[HiddenForDataBinding]
		public System.String BESRTeilnehmerValue {
			get { return GetString(BESRTeilnehmerFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the field <b>BESRKonto</b>.
		/// </summary>
		/// <value>A <b>System.String</b> that represents the value of the field.</value>
		public System.String BESRKonto
		{
			get { return GetNullableString(BESRKontoFieldID); }
			set { this[BESRKontoFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the field <b>BESRKonto</b>.
		/// </summary>
		/// <value>A <b>System.String</b> that represents the value of the field.</value>
		[Browsable(false)]
		[HiddenForDataBinding]
		public System.String BESRKontoValue {
			get { return GetString(BESRKontoFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the field <b>Banktyp</b>.
		/// </summary>
		/// <value>A <b>System.Int16</b> that represents the value of the field.</value>
		public System.Int16? Banktyp
		{
			get { return GetNullableInt16(BanktypFieldID); }
			set { this[BanktypFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the field <b>Banktyp</b>.
		/// </summary>
		/// <value>A <b>System.Int16</b> that represents the value of the field.</value>
		[Browsable(false)]
		[HiddenForDataBinding]
		public System.Int16 BanktypValue {
			get { return GetInt16(BanktypFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the field <b>TaxKonto</b>.
		/// </summary>
		/// <value>A <b>System.String</b> that represents the value of the field.</value>
		public System.String TaxKonto
		{
			get { return GetNullableString(TaxKontoFieldID); }
			set { this[TaxKontoFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the field <b>TaxKonto</b>.
		/// </summary>
		/// <value>A <b>System.String</b> that represents the value of the field.</value>
		[Browsable(false)]
		[HiddenForDataBinding]
		public System.String TaxKontoValue {
			get { return GetString(TaxKontoFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the field <b>BADTeilnehmer</b>.
		/// </summary>
		/// <value>A <b>System.String</b> that represents the value of the field.</value>
		public System.String BADTeilnehmer
		{
			get { return GetNullableString(BADTeilnehmerFieldID); }
			set { this[BADTeilnehmerFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the field <b>BADTeilnehmer</b>.
		/// </summary>
		/// <value>A <b>System.String</b> that represents the value of the field.</value>
		[Browsable(false)]
		[HiddenForDataBinding]
		public System.String BADTeilnehmerValue {
			get { return GetString(BADTeilnehmerFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the field <b>ReferenzNrLaenge</b>.
		/// </summary>
		/// <value>A <b>System.Int16</b> that represents the value of the field.</value>
		public System.Int16? ReferenzNrLaenge
		{
			// ReferenzNrLaenge is nullable; ReferenzNrLaengeValue reads the same field as a plain
			// Int16.
			get { return GetNullableInt16(ReferenzNrLaengeFieldID); }
			set { this[ReferenzNrLaengeFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the field <b>ReferenzNrLaenge</b>.
		/// </summary>
		/// <value>A <b>System.Int16</b> that represents the value of the field.</value>
		[Browsable(false)]
		[HiddenForDataBinding]
		public System.Int16 ReferenzNrLaengeValue {
			// GetInt16 is used on a column that can be null, so the result for an empty field
			// depends on that accessor, not on this class.
			get { return GetInt16(ReferenzNrLaengeFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the field <b>ReferenzNrFormat</b>.
		/// </summary>
		/// <value>A <b>System.String</b> that represents the value of the field.</value>
		public System.String ReferenzNrFormat
		{
			get { return GetNullableString(ReferenzNrFormatFieldID); }
			set { this[ReferenzNrFormatFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the field <b>ReferenzNrFormat</b>.
		/// </summary>
		/// <value>A <b>System.String</b> that represents the value of the field.</value>
		[Browsable(false)]
		[HiddenForDataBinding]
		public System.String ReferenzNrFormatValue {
			get { return GetString(ReferenzNrFormatFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the field <b>IBAN</b>.
		/// </summary>
		/// <value>A <b>System.String</b> that represents the value of the field.</value>
		public System.String IBAN
		{
			get { return GetNullableString(IBANFieldID); }
			set { this[IBANFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the field <b>IBAN</b>.
		/// </summary>
		/// <value>A <b>System.String</b> that represents the value of the field.</value>
		[Browsable(false)]
		[HiddenForDataBinding]
		public System.String IBANValue {
			get { return GetString(IBANFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the field <b>BIC</b>.
		/// </summary>
		/// <value>A <b>System.String</b> that represents the value of the field.</value>
		public System.String BIC
		{
			get { return GetNullableString(BICFieldID); }
			set { this[BICFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the field <b>BIC</b>.
		/// </summary>
		/// <value>A <b>System.String</b> that represents the value of the field.</value>
		[Browsable(false)]
		[HiddenForDataBinding]
		public System.String BICValue {
			get { return GetString(BICFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the field <b>SepaZahlungsverkehr</b>.
		/// </summary>
		/// <value>A <b>System.Int16</b> that represents the value of the field.</value>
		public System.Int16 SepaZahlungsverkehr
		{
			// SepaZahlungsverkehr is read with GetInt16 and has no nullable form or Value twin,
			// unlike the other optional fields of this record.
			get { return GetInt16(SepaZahlungsverkehrFieldID); }
			set { this[SepaZahlungsverkehrFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the field <b>RSPID</b>.
		/// </summary>
		/// <value>A <b>System.String</b> that represents the value of the field.</value>
		public System.String RSPID
		{
			// RSPID is optional and read with GetNullableString; RSPIDValue reads the same field
			// with GetString.
			get { return GetNullableString(RSPIDFieldID); }
			set { this[RSPIDFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the field <b>RSPID</b>.
		/// </summary>
		/// <value>A <b>System.String</b> that represents the value of the field.</value>
		[Browsable(false)]
		[HiddenForDataBinding]
		public System.String RSPIDValue {
			get { return GetString(RSPIDFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the field <b>Timestamp</b>.
		/// </summary>
		/// <value>A <b>System.Byte[]</b> that represents the value of the field.</value>
		[Browsable(false)]
		[HiddenForDataBinding]
		public System.Byte[] Timestamp
		{
			// The timestamp is hidden from browsing and data binding; it is set when the record is
			// read and is not meant to be edited in the user interface.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>
		/// Gets the subclass type of the <see cref="EntityItem"/>-class.
		/// </summary>
		public override Type EntityType
		{ 
			get { return typeof(HausbankenCHItem); }
		}
		/// <summary>
		/// Creates an instance of the <see cref="HausbankenCHItem"/> entity.
		/// </summary>
        /// <param name="adapter">The <see cref="IEntityAdapter"/> containing the entity.</param>
		/// <param name="hB">The value of the field <b>HB</b></param>
		/// <param name="mandant">The value of the field <b>Mandant</b></param>
		public static HausbankenCHItem Create(
            IEntityAdapter adapter
            ,System.String hB
			,System.Int16 mandant
		)
		{
			// The adapter is attached only here; an item made with the plain constructors has no
			// adapter until one is assigned.
			return new HausbankenCHItem(
				hB
				,mandant
			) { Adapter = adapter };
		}
		
		/// <summary>
		/// Fetchs the <see cref="HausbankenCHItem"/> entity using the specified constraint parameters.
		/// </summary>
        /// <param name="adapter">The <see cref="IEntityAdapter"/> containing the entity.</param>
		/// <param name="hB">The value of the field <b>HB</b></param>
		/// <param name="mandant">The value of the field <b>Mandant</b></param>
		public static HausbankenCHItem Fetch(
            IEntityAdapter adapter
            ,System.String hB
			,System.Int16 mandant
		)
		{
			// A fetch by key defaults to uncommittedSnapshot false, so the plain overload reads
			// only committed data.
			return Fetch(adapter, hB, mandant, false);
		}
		
		/// <summary>
		/// Fetchs the <see cref="HausbankenCHItem"/> entity using the specified constraint parameters.
		/// </summary>
        /// <param name="adapter">The <see cref="IEntityAdapter"/> containing the entity.</param>
		/// <param name="hB">The value of the field <b>HB</b></param>
		/// <param name="mandant">The value of the field <b>Mandant</b></param>
		/// <param name="uncommittedSnapshot">The value of the field the value for the UncommittedSnapshot field in the QueryParameterList.</param>
		public static HausbankenCHItem Fetch(
            IEntityAdapter adapter
            ,System.String hB
			,System.Int16 mandant
			,System.Boolean uncommittedSnapshot			
		)
		{
		    var parameterList = new QueryParameterList
            {
                UncommittedSnapshot = uncommittedSnapshot
            };
		    // Both key parts become clause parameters, so the query matches one bank account per
		    // house bank code and client.
		    parameterList.AddClauseParameter(HBFieldID, hB);
			parameterList.AddClauseParameter(MandantFieldID, mandant);
            return Fetch(adapter, parameterList);
		}
		
		/// <summary>
		/// Fetchs the <see cref="HausbankenCHItem"/> entity using the specified query parameters.
		/// </summary>
        /// <param name="adapter">The <see cref="IEntityAdapter"/> containing the entity.</param>
		/// <param name="parameters">The query parameters.</param>
		public static HausbankenCHItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// What comes back when no row matches is decided by the adapter's Fetch, not by this
			// class.
			return adapter.Fetch<HausbankenCHItem>(parameters);
		}
		
		/// <summary>
		/// Deletes a <see cref="HausbankenCHItem"/> entity using the specified constraint parameters.
		/// </summary>
        /// <param name="adapter">The <see cref="IEntityAdapter"/> containing the entity.</param>
		/// <param name="hB">The value of the field <b>HB</b></param>
		/// <param name="mandant">The value of the field <b>Mandant</b></param>
		public static Boolean Delete(
            IEntityAdapter adapter,
            System.String hB
			,System.Int16 mandant
		)
		{
			// Delete needs only the key, so a value object with just HB and Mandant set is enough;
			// no Timestamp is set on it.
			HausbankenCHItem valueObject = new HausbankenCHItem(
				hB
				,mandant
			);
			// TryDelete reports the outcome instead of throwing, and only IsSucceeded is returned,
			// so the reason for a failure is lost here.
			return adapter.TryDelete(valueObject).IsSucceeded;
		}
		
		/// <summary>
		/// Gets called when entity data is going to be updated by child entities.
		/// </summary>
		/// <param name="childEntity">The child entity that provides updated data.</param>
		/// <remarks>
		/// Derived classes can override this methods to recalculate fields in the entity, that maybe are linked to other fields
		/// in a child entity or a related item.
		/// </remarks>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
        {

        }
    }
}
