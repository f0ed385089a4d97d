using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// A strong-named, <see cref="Component"/> based implementation of a HausbankenAItem.
	/// </summary>
	[Serializable]
	public class HausbankenAItem : EntityItem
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
		/// Provides the identifier for the <see cref="DtaReferenz"/> field.
		/// </summary>
		public const String DtaReferenzFieldID = "DtaReferenz";

		/// <summary>
		/// Provides the identifier for the <see cref="EDIFACTKennung"/> field.
		/// </summary>
		public const String EDIFACTKennungFieldID = "EDIFACTKennung";

		/// <summary>
		/// Provides the identifier for the <see cref="LaufNrScheck"/> field.
		/// </summary>
		public const String laufNrScheckFieldID = "laufNrScheck";

		/// <summary>
		/// Provides the identifier for the <see cref="Banktyp"/> field.
		/// </summary>
		public const String BanktypFieldID = "Banktyp";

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
		/// Provides the identifier for the <see cref="GSAuszugnummer"/> field.
		/// </summary>
		public const String GSAuszugnummerFieldID = "GSAuszugnummer";

		/// <summary>
		/// Provides the identifier for the <see cref="Timestamp"/> field.
		/// </summary>
		public const String TimestampFieldID = "Timestamp";

		/// <summary>
		/// Initialize a new instance of the <see cref="HausbankenAItem"/> class.
		/// </summary>
		public HausbankenAItem() {}
		
		/// <summary>
		/// Initialize a new instance of the <see cref="HausbankenAItem"/> class.
		/// </summary>
		/// <param name="hB">The value of the field <b>HB</b></param>
		/// <param name="mandant">The value of the field <b>Mandant</b></param>
		public HausbankenAItem( 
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
		/// Initialize a new instance of the <see cref="HausbankenAItem"/> class.
		/// </summary>
		/// <param name="source">The <see cref="HausbankenAItem"/> instance to copy.</param>
		public HausbankenAItem(HausbankenAItem source) 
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
			// This Value accessor reads the same field as BLZ through GetString, so a caller gets
			// the non-nullable reading of the field; it is hidden from browsing and data binding
			// so it does not show up as a second column.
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
		/// Gets or sets the value of the field <b>DtaReferenz</b>.
		/// </summary>
		/// <value>A <b>System.Int32</b> that represents the value of the field.</value>
		public System.Int32? DtaReferenz
		{
			// DtaReferenz is nullable; DtaReferenzValue reads the same field as a plain Int32 for
			// callers that need a number.
			get { return GetNullableInt32(DtaReferenzFieldID); }
			set { this[DtaReferenzFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the field <b>DtaReferenz</b>.
		/// </summary>
		/// <value>A <b>System.Int32</b> that represents the value of the field.</value>
		[Browsable(false)]
		[HiddenForDataBinding]
		public System.Int32 DtaReferenzValue {
			// GetInt32 is used on a column that can be null, so the result for an empty field
			// depends on that accessor, not on this class.
			get { return GetInt32(DtaReferenzFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the field <b>EDIFACTKennung</b>.
		/// </summary>
		/// <value>A <b>System.String</b> that represents the value of the field.</value>
		public System.String EDIFACTKennung
		{
			get { return GetNullableString(EDIFACTKennungFieldID); }
			set { this[EDIFACTKennungFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the field <b>EDIFACTKennung</b>.
		/// </summary>
		/// <value>A <b>System.String</b> that represents the value of the field.</value>
		[Browsable(false)]
		[HiddenForDataBinding]
		public System.String EDIFACTKennungValue {
			get { return GetString(EDIFACTKennungFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the field <b>LaufNrScheck</b>.
		/// </summary>
		/// <value>A <b>System.Decimal</b> that represents the value of the field.</value>
		public System.Decimal? LaufNrScheck
		{
			// The field identifier begins with a lower case l, and only laufNrScheckFieldID
			// matches it; the property name LaufNrScheck is not the field name.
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
			// This reads the same lower case laufNrScheck field as LaufNrScheck, through
			// GetDecimal.
			get { return GetDecimal(laufNrScheckFieldID); }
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
		/// Gets or sets the value of the field <b>GSAuszugnummer</b>.
		/// </summary>
		/// <value>A <b>System.Int32</b> that represents the value of the field.</value>
		public System.Int32? GSAuszugnummer
		{
			// GSAuszugnummer is nullable; GSAuszugnummerValue reads the same field as a plain
			// Int32.
			get { return GetNullableInt32(GSAuszugnummerFieldID); }
			set { this[GSAuszugnummerFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the field <b>GSAuszugnummer</b>.
		/// </summary>
		/// <value>A <b>System.Int32</b> that represents the value of the field.</value>
		[Browsable(false)]
		[HiddenForDataBinding]
		public System.Int32 GSAuszugnummerValue {
			get { return GetInt32(GSAuszugnummerFieldID); }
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
			get { return typeof(HausbankenAItem); }
		}
		/// <summary>
		/// Creates an instance of the <see cref="HausbankenAItem"/> entity.
		/// </summary>
        /// <param name="adapter">The <see cref="IEntityAdapter"/> containing the entity.</param>
		/// <param name="hB">The value of the field <b>HB</b></param>
		/// <param name="mandant">The value of the field <b>Mandant</b></param>
		public static HausbankenAItem Create(
            IEntityAdapter adapter
            ,System.String hB
			,System.Int16 mandant
		)
		{
			// The adapter is attached only here; an item made with the plain constructors has no
			// adapter until one is assigned.
			return new HausbankenAItem(
				hB
				,mandant
			) { Adapter = adapter };
		}
		
		/// <summary>
		/// Fetchs the <see cref="HausbankenAItem"/> entity using the specified constraint parameters.
		/// </summary>
        /// <param name="adapter">The <see cref="IEntityAdapter"/> containing the entity.</param>
		/// <param name="hB">The value of the field <b>HB</b></param>
		/// <param name="mandant">The value of the field <b>Mandant</b></param>
		public static HausbankenAItem Fetch(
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
		/// Fetchs the <see cref="HausbankenAItem"/> entity using the specified constraint parameters.
		/// </summary>
        /// <param name="adapter">The <see cref="IEntityAdapter"/> containing the entity.</param>
		/// <param name="hB">The value of the field <b>HB</b></param>
		/// <param name="mandant">The value of the field <b>Mandant</b></param>
		/// <param name="uncommittedSnapshot">The value of the field the value for the UncommittedSnapshot field in the QueryParameterList.</param>
		public static HausbankenAItem Fetch(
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
		/// Fetchs the <see cref="HausbankenAItem"/> entity using the specified query parameters.
		/// </summary>
        /// <param name="adapter">The <see cref="IEntityAdapter"/> containing the entity.</param>
		/// <param name="parameters">The query parameters.</param>
		public static HausbankenAItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// What comes back when no row matches is decided by the adapter's Fetch, not by this
			// class.
			return adapter.Fetch<HausbankenAItem>(parameters);
		}
		
		/// <summary>
		/// Deletes a <see cref="HausbankenAItem"/> entity using the specified constraint parameters.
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
			HausbankenAItem valueObject = new HausbankenAItem(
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
