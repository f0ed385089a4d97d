using System;
using System.ComponentModel;
using System.Linq;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Encapsulates data of a specific <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.GSKontoauszuege"/> instance.
	/// </summary>
	[Serializable]
	public class GSKontoauszuegeItem: EntityItem
	{
		#region FieldIDs


		/// <summary>
		/// ID of ID field.
		/// </summary>
		public const string IDFieldID = "ID";


		/// <summary>
		/// ID of Mandant field.
		/// </summary>
		public const string MandantFieldID = "Mandant";


		/// <summary>
		/// ID of HB field.
		/// </summary>
		public const string HBFieldID = "HB";


		/// <summary>
		/// ID of Auszugnummer field.
		/// </summary>
		public const string AuszugnummerFieldID = "Auszugnummer";


		/// <summary>
		/// ID of Buchungstext field.
		/// </summary>
		public const string BuchungstextFieldID = "Buchungstext";


		/// <summary>
		/// ID of TAC field.
		/// </summary>
		public const string TACFieldID = "TAC";


		/// <summary>
		/// ID of Betrag field.
		/// </summary>
		public const string BetragFieldID = "Betrag";


		/// <summary>
		/// ID of Wkz field.
		/// </summary>
		public const string WkzFieldID = "Wkz";


		/// <summary>
		/// ID of Anfangssaldo field.
		/// </summary>
		public const string AnfangssaldoFieldID = "Anfangssaldo";


		/// <summary>
		/// ID of BLZ field.
		/// </summary>
		public const string BLZFieldID = "BLZ";


		/// <summary>
		/// ID of KtoNr field.
		/// </summary>
		public const string KtoNrFieldID = "KtoNr";


		/// <summary>
		/// ID of AEName1 field.
		/// </summary>
		public const string AEName1FieldID = "AEName1";


		/// <summary>
		/// ID of AEName2 field.
		/// </summary>
		public const string AEName2FieldID = "AEName2";


		/// <summary>
		/// ID of AEBLZ field.
		/// </summary>
		public const string AEBLZFieldID = "AEBLZ";


		/// <summary>
		/// ID of AEKtoNr field.
		/// </summary>
		public const string AEKtoNrFieldID = "AEKtoNr";


		/// <summary>
		/// ID of Vwz1 field.
		/// </summary>
		public const string Vwz1FieldID = "Vwz1";


		/// <summary>
		/// ID of Vwz2 field.
		/// </summary>
		public const string Vwz2FieldID = "Vwz2";


		/// <summary>
		/// ID of Vwz3 field.
		/// </summary>
		public const string Vwz3FieldID = "Vwz3";


		/// <summary>
		/// ID of Vwz4 field.
		/// </summary>
		public const string Vwz4FieldID = "Vwz4";


		/// <summary>
		/// ID of Vwz5 field.
		/// </summary>
		public const string Vwz5FieldID = "Vwz5";


		/// <summary>
		/// ID of Vwz6 field.
		/// </summary>
		public const string Vwz6FieldID = "Vwz6";


		/// <summary>
		/// ID of Vwz7 field.
		/// </summary>
		public const string Vwz7FieldID = "Vwz7";


		/// <summary>
		/// ID of Vwz8 field.
		/// </summary>
		public const string Vwz8FieldID = "Vwz8";


		/// <summary>
		/// ID of Vwz9 field.
		/// </summary>
		public const string Vwz9FieldID = "Vwz9";


		/// <summary>
		/// ID of Vwz10 field.
		/// </summary>
		public const string Vwz10FieldID = "Vwz10";


		/// <summary>
		/// ID of Vwz11 field.
		/// </summary>
		public const string Vwz11FieldID = "Vwz11";


		/// <summary>
		/// ID of Vwz12 field.
		/// </summary>
		public const string Vwz12FieldID = "Vwz12";


		/// <summary>
		/// ID of Vwz13 field.
		/// </summary>
		public const string Vwz13FieldID = "Vwz13";


		/// <summary>
		/// ID of Vwz14 field.
		/// </summary>
		public const string Vwz14FieldID = "Vwz14";


		/// <summary>
		/// ID of TAN field.
		/// </summary>
		public const string TANFieldID = "TAN";


		/// <summary>
		/// ID of Templatename field.
		/// </summary>
		public const string TemplatenameFieldID = "Templatename";


		/// <summary>
		/// ID of Buchungsdatum field.
		/// </summary>
		public const string BuchungsdatumFieldID = "Buchungsdatum";


		/// <summary>
		/// ID of Valutadatum field.
		/// </summary>
		public const string ValutadatumFieldID = "Valutadatum";


		/// <summary>
		/// ID of OLBuchungsperiode field.
		/// </summary>
		public const string OLBuchungsperiodeFieldID = "OLBuchungsperiode";


		/// <summary>
		/// ID of RueckgabeGrund field.
		/// </summary>
		public const string RueckgabeGrundFieldID = "RueckgabeGrund";


		/// <summary>
		/// ID of RueckgabeGebuehr field.
		/// </summary>
		public const string RueckgabeGebuehrFieldID = "RueckgabeGebuehr";


		/// <summary>
		/// ID of EndToEndId field.
		/// </summary>
		public const string EndToEndIdFieldID = "EndToEndId";


		/// <summary>
		/// ID of ServiceAuszug field.
		/// </summary>
		public const string ServiceAuszugFieldID = "ServiceAuszug";


		/// <summary>
		/// ID of TransaktionsIdService field.
		/// </summary>
		public const string TransaktionsIdServiceFieldID = "TransaktionsIdService";


		/// <summary>
		/// ID of VerwendungszweckService field.
		/// </summary>
		public const string VerwendungszweckServiceFieldID = "VerwendungszweckService";


		/// <summary>
		/// ID of Gebuehr1 field.
		/// </summary>
		public const string Gebuehr1FieldID = "Gebuehr1";


		/// <summary>
		/// ID of Gebuehr2 field.
		/// </summary>
		public const string Gebuehr2FieldID = "Gebuehr2";


		/// <summary>
		/// ID of Gebuehr3 field.
		/// </summary>
		public const string Gebuehr3FieldID = "Gebuehr3";


		/// <summary>
		/// ID of Gebuehr4 field.
		/// </summary>
		public const string Gebuehr4FieldID = "Gebuehr4";


		/// <summary>
		/// ID of Gebuehr5 field.
		/// </summary>
		public const string Gebuehr5FieldID = "Gebuehr5";


		/// <summary>
		/// ID of ZusatzBetrag1 field.
		/// </summary>
		public const string ZusatzBetrag1FieldID = "ZusatzBetrag1";


		/// <summary>
		/// ID of ZusatzBetrag2 field.
		/// </summary>
		public const string ZusatzBetrag2FieldID = "ZusatzBetrag2";


		/// <summary>
		/// ID of ZusatzBetrag3 field.
		/// </summary>
		public const string ZusatzBetrag3FieldID = "ZusatzBetrag3";


		/// <summary>
		/// ID of ZusatzBetrag4 field.
		/// </summary>
		public const string ZusatzBetrag4FieldID = "ZusatzBetrag4";


		/// <summary>
		/// ID of ZusatzBetrag5 field.
		/// </summary>
		public const string ZusatzBetrag5FieldID = "ZusatzBetrag5";


		/// <summary>
		/// ID of Text1 field.
		/// </summary>
		public const string Text1FieldID = "Text1";


		/// <summary>
		/// ID of Text2 field.
		/// </summary>
		public const string Text2FieldID = "Text2";


		/// <summary>
		/// ID of Text3 field.
		/// </summary>
		public const string Text3FieldID = "Text3";


		/// <summary>
		/// ID of Text4 field.
		/// </summary>
		public const string Text4FieldID = "Text4";


		/// <summary>
		/// ID of Text5 field.
		/// </summary>
		public const string Text5FieldID = "Text5";


		/// <summary>
		/// ID of Text6 field.
		/// </summary>
		public const string Text6FieldID = "Text6";


		/// <summary>
		/// ID of Text7 field.
		/// </summary>
		public const string Text7FieldID = "Text7";


		/// <summary>
		/// ID of Text8 field.
		/// </summary>
		public const string Text8FieldID = "Text8";


		/// <summary>
		/// ID of Text9 field.
		/// </summary>
		public const string Text9FieldID = "Text9";


		/// <summary>
		/// ID of Text10 field.
		/// </summary>
		public const string Text10FieldID = "Text10";


		/// <summary>
		/// ID of Text11 field.
		/// </summary>
		public const string Text11FieldID = "Text11";


		/// <summary>
		/// ID of Text12 field.
		/// </summary>
		public const string Text12FieldID = "Text12";


		/// <summary>
		/// ID of Text13 field.
		/// </summary>
		public const string Text13FieldID = "Text13";


		/// <summary>
		/// ID of Text14 field.
		/// </summary>
		public const string Text14FieldID = "Text14";


		/// <summary>
		/// ID of Text15 field.
		/// </summary>
		public const string Text15FieldID = "Text15";


		/// <summary>
		/// ID of Text16 field.
		/// </summary>
		public const string Text16FieldID = "Text16";


		/// <summary>
		/// ID of Text17 field.
		/// </summary>
		public const string Text17FieldID = "Text17";


		/// <summary>
		/// ID of Text18 field.
		/// </summary>
		public const string Text18FieldID = "Text18";


		/// <summary>
		/// ID of Text19 field.
		/// </summary>
		public const string Text19FieldID = "Text19";


		/// <summary>
		/// ID of Text20 field.
		/// </summary>
		public const string Text20FieldID = "Text20";


		/// <summary>
		/// ID of Timestamp field.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion



		/// <summary>
		/// Creates a new instance.
		/// </summary>
		public GSKontoauszuegeItem()
		{
		}
		/// <summary>
		/// Creates a new instance.
		/// </summary>
		public GSKontoauszuegeItem(Int32 iD, Int16 mandant, String hB)
		{
			// The assignments go through the key properties, so ID, Mandant and HB enter the field
			// store under their field IDs in the same way a later setter call would. These three
			// are the values the Fetch and Delete methods match on.
			this.ID = iD;
			this.Mandant = mandant;
			this.HB = hB;
		}

		/// <summary>
		/// Initializes a new instance as a shallow copy from the specified <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.GSKontoauszuegeItem"/> instance.
		/// </summary>
		public GSKontoauszuegeItem(GSKontoauszuegeItem source)
		{
			// The copy is delegated to the base Clone. As the summary states, this is a shallow
			// copy, so reference-typed values such as the Timestamp byte array may be shared with
			// the source instance.
			Clone(source);
		}






		#region Properties
		/// <summary>
		/// Gets or sets the value of ID.
		/// </summary>
		public Int32 ID
		{
			// ID is read as a non-nullable Int32. It is one of the three key fields used by Fetch
			// and Delete, together with Mandant and HB.
			get { return GetInt32(IDFieldID); }
			set { this[IDFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of Mandant.
		/// </summary>
		public Int16 Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of HB.
		/// </summary>
		public String HB
		{
			// HB is read with GetString, not GetNullableString, which sets it apart from the other
			// string fields. Together with ID and Mandant it forms the key.
			get { return GetString(HBFieldID); }
			set { this[HBFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of Auszugnummer.
		/// </summary>
		public String Auszugnummer
		{
			// Each optional string field has two readers. This property uses GetNullableString,
			// while the matching ...Value property reads the same field through GetString. Both
			// read one stored value, so writing through this setter also changes what the ...Value
			// property returns.
			get { return GetNullableString(AuszugnummerFieldID); }
			set { this[AuszugnummerFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Auszugnummer as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String AuszugnummerValue
		{
			// This reader has no setter. It is hidden from data binding and from property
			// browsers, so bound views show only the nullable property and never list the same
			// field twice.
			get { return GetString(AuszugnummerFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Buchungstext.
		/// </summary>
		public String Buchungstext
		{
			get { return GetNullableString(BuchungstextFieldID); }
			set { this[BuchungstextFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Buchungstext as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String BuchungstextValue
		{
			get { return GetString(BuchungstextFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of TAC.
		/// </summary>
		public String TAC
		{
			get { return GetNullableString(TACFieldID); }
			set { this[TACFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of TAC as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String TACValue
		{
			get { return GetString(TACFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Betrag.
		/// </summary>
		public Decimal Betrag
		{
			// Betrag is non-nullable, unlike the optional amounts such as Anfangssaldo,
			// RueckgabeGebuehr, Gebuehr1 to Gebuehr5 and ZusatzBetrag1 to ZusatzBetrag5.
			get { return GetDecimal(BetragFieldID); }
			set { this[BetragFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of Wkz.
		/// </summary>
		public String Wkz
		{
			get { return GetNullableString(WkzFieldID); }
			set { this[WkzFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Wkz as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String WkzValue
		{
			get { return GetString(WkzFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Anfangssaldo.
		/// </summary>
		public Decimal? Anfangssaldo
		{
			// Anfangssaldo is nullable, so an unset value can be told apart from an explicit zero
			// here. For example, null means no value was given, while 0m means a stored value of
			// zero.
			get { return GetNullableDecimal(AnfangssaldoFieldID); }
			set { this[AnfangssaldoFieldID] = value; }
		}

		/// <summary>
		/// Gets the non-nullable value of Anfangssaldo.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal AnfangssaldoValue
		{
			// This non-nullable reader goes through GetDecimal for a field that may hold null.
			// What it returns in that case is decided by the base class. Use Anfangssaldo when the
			// difference between an empty field and zero matters.
			get { return GetDecimal(AnfangssaldoFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of BLZ.
		/// </summary>
		public String BLZ
		{
			get { return GetNullableString(BLZFieldID); }
			set { this[BLZFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of BLZ as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String BLZValue
		{
			get { return GetString(BLZFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of KtoNr.
		/// </summary>
		public String KtoNr
		{
			get { return GetNullableString(KtoNrFieldID); }
			set { this[KtoNrFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of KtoNr as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String KtoNrValue
		{
			get { return GetString(KtoNrFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of AEName1.
		/// </summary>
		public String AEName1
		{
			get { return GetNullableString(AEName1FieldID); }
			set { this[AEName1FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of AEName1 as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String AEName1Value
		{
			get { return GetString(AEName1FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of AEName2.
		/// </summary>
		public String AEName2
		{
			get { return GetNullableString(AEName2FieldID); }
			set { this[AEName2FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of AEName2 as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String AEName2Value
		{
			get { return GetString(AEName2FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of AEBLZ.
		/// </summary>
		public String AEBLZ
		{
			get { return GetNullableString(AEBLZFieldID); }
			set { this[AEBLZFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of AEBLZ as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String AEBLZValue
		{
			get { return GetString(AEBLZFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of AEKtoNr.
		/// </summary>
		public String AEKtoNr
		{
			get { return GetNullableString(AEKtoNrFieldID); }
			set { this[AEKtoNrFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of AEKtoNr as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String AEKtoNrValue
		{
			get { return GetString(AEKtoNrFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Vwz1.
		/// </summary>
		public String Vwz1
		{
			get { return GetNullableString(Vwz1FieldID); }
			set { this[Vwz1FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Vwz1 as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String Vwz1Value
		{
			get { return GetString(Vwz1FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Vwz2.
		/// </summary>
		public String Vwz2
		{
			get { return GetNullableString(Vwz2FieldID); }
			set { this[Vwz2FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Vwz2 as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String Vwz2Value
		{
			get { return GetString(Vwz2FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Vwz3.
		/// </summary>
		public String Vwz3
		{
			get { return GetNullableString(Vwz3FieldID); }
			set { this[Vwz3FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Vwz3 as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String Vwz3Value
		{
			get { return GetString(Vwz3FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Vwz4.
		/// </summary>
		public String Vwz4
		{
			get { return GetNullableString(Vwz4FieldID); }
			set { this[Vwz4FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Vwz4 as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String Vwz4Value
		{
			get { return GetString(Vwz4FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Vwz5.
		/// </summary>
		public String Vwz5
		{
			get { return GetNullableString(Vwz5FieldID); }
			set { this[Vwz5FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Vwz5 as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String Vwz5Value
		{
			get { return GetString(Vwz5FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Vwz6.
		/// </summary>
		public String Vwz6
		{
			get { return GetNullableString(Vwz6FieldID); }
			set { this[Vwz6FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Vwz6 as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String Vwz6Value
		{
			get { return GetString(Vwz6FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Vwz7.
		/// </summary>
		public String Vwz7
		{
			get { return GetNullableString(Vwz7FieldID); }
			set { this[Vwz7FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Vwz7 as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String Vwz7Value
		{
			get { return GetString(Vwz7FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Vwz8.
		/// </summary>
		public String Vwz8
		{
			get { return GetNullableString(Vwz8FieldID); }
			set { this[Vwz8FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Vwz8 as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String Vwz8Value
		{
			get { return GetString(Vwz8FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Vwz9.
		/// </summary>
		public String Vwz9
		{
			get { return GetNullableString(Vwz9FieldID); }
			set { this[Vwz9FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Vwz9 as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String Vwz9Value
		{
			get { return GetString(Vwz9FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Vwz10.
		/// </summary>
		public String Vwz10
		{
			get { return GetNullableString(Vwz10FieldID); }
			set { this[Vwz10FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Vwz10 as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String Vwz10Value
		{
			get { return GetString(Vwz10FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Vwz11.
		/// </summary>
		public String Vwz11
		{
			get { return GetNullableString(Vwz11FieldID); }
			set { this[Vwz11FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Vwz11 as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String Vwz11Value
		{
			get { return GetString(Vwz11FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Vwz12.
		/// </summary>
		public String Vwz12
		{
			get { return GetNullableString(Vwz12FieldID); }
			set { this[Vwz12FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Vwz12 as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String Vwz12Value
		{
			get { return GetString(Vwz12FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Vwz13.
		/// </summary>
		public String Vwz13
		{
			get { return GetNullableString(Vwz13FieldID); }
			set { this[Vwz13FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Vwz13 as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String Vwz13Value
		{
			get { return GetString(Vwz13FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Vwz14.
		/// </summary>
		public String Vwz14
		{
			get { return GetNullableString(Vwz14FieldID); }
			set { this[Vwz14FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Vwz14 as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String Vwz14Value
		{
			get { return GetString(Vwz14FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of TAN.
		/// </summary>
		public Int32? TAN
		{
			// TAN is stored as a nullable Int32. TANValue reads the same field as a plain Int32
			// through GetInt32.
			get { return GetNullableInt32(TANFieldID); }
			set { this[TANFieldID] = value; }
		}

		/// <summary>
		/// Gets the non-nullable value of TAN.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int32 TANValue
		{
			get { return GetInt32(TANFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Templatename.
		/// </summary>
		public String Templatename
		{
			get { return GetNullableString(TemplatenameFieldID); }
			set { this[TemplatenameFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Templatename as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String TemplatenameValue
		{
			get { return GetString(TemplatenameFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Buchungsdatum.
		/// </summary>
		public DateTime? Buchungsdatum
		{
			// The booking date is nullable, while Valutadatum below is not. A line can therefore
			// lack a booking date through this property but always reports a value date.
			get { return GetNullableDateTime(BuchungsdatumFieldID); }
			set { this[BuchungsdatumFieldID] = value; }
		}

		/// <summary>
		/// Gets the non-nullable value of Buchungsdatum.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime BuchungsdatumValue
		{
			get { return GetDateTime(BuchungsdatumFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Valutadatum.
		/// </summary>
		public DateTime Valutadatum
		{
			// Valutadatum has no nullable reader and no ...Value companion. Its getter always goes
			// through GetDateTime.
			get { return GetDateTime(ValutadatumFieldID); }
			set { this[ValutadatumFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of OLBuchungsperiode.
		/// </summary>
		public Int32? OLBuchungsperiode
		{
			// The OL booking period is held as a nullable Int32, with OLBuchungsperiodeValue as
			// the non-nullable reader of the same field.
			get { return GetNullableInt32(OLBuchungsperiodeFieldID); }
			set { this[OLBuchungsperiodeFieldID] = value; }
		}

		/// <summary>
		/// Gets the non-nullable value of OLBuchungsperiode.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int32 OLBuchungsperiodeValue
		{
			get { return GetInt32(OLBuchungsperiodeFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of RueckgabeGrund.
		/// </summary>
		public String RueckgabeGrund
		{
			get { return GetNullableString(RueckgabeGrundFieldID); }
			set { this[RueckgabeGrundFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of RueckgabeGrund as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String RueckgabeGrundValue
		{
			get { return GetString(RueckgabeGrundFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of RueckgabeGebuehr.
		/// </summary>
		public Decimal? RueckgabeGebuehr
		{
			// RueckgabeGebuehr is nullable like the other optional amounts. The nullable property
			// keeps a missing fee apart from a fee of zero, while RueckgabeGebuehrValue reads it
			// as a plain Decimal.
			get { return GetNullableDecimal(RueckgabeGebuehrFieldID); }
			set { this[RueckgabeGebuehrFieldID] = value; }
		}

		/// <summary>
		/// Gets the non-nullable value of RueckgabeGebuehr.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal RueckgabeGebuehrValue
		{
			get { return GetDecimal(RueckgabeGebuehrFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of EndToEndId.
		/// </summary>
		public String EndToEndId
		{
			get { return GetNullableString(EndToEndIdFieldID); }
			set { this[EndToEndIdFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of EndToEndId as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String EndToEndIdValue
		{
			get { return GetString(EndToEndIdFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of ServiceAuszug.
		/// </summary>
		public Int32? ServiceAuszug
		{
			// ServiceAuszug is a nullable Int32. Its ...Value companion reads it through GetInt32.
			get { return GetNullableInt32(ServiceAuszugFieldID); }
			set { this[ServiceAuszugFieldID] = value; }
		}

		/// <summary>
		/// Gets the non-nullable value of ServiceAuszug.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int32 ServiceAuszugValue
		{
			get { return GetInt32(ServiceAuszugFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of TransaktionsIdService.
		/// </summary>
		public String TransaktionsIdService
		{
			get { return GetNullableString(TransaktionsIdServiceFieldID); }
			set { this[TransaktionsIdServiceFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of TransaktionsIdService as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String TransaktionsIdServiceValue
		{
			get { return GetString(TransaktionsIdServiceFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of VerwendungszweckService.
		/// </summary>
		public String VerwendungszweckService
		{
			get { return GetNullableString(VerwendungszweckServiceFieldID); }
			set { this[VerwendungszweckServiceFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of VerwendungszweckService as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String VerwendungszweckServiceValue
		{
			get { return GetString(VerwendungszweckServiceFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Gebuehr1.
		/// </summary>
		public Decimal? Gebuehr1
		{
			// Gebuehr1 to Gebuehr5 follow the same pattern. Each pairs a nullable Decimal with a
			// hidden non-nullable reader of the same field, so setting one of them changes both
			// readers.
			get { return GetNullableDecimal(Gebuehr1FieldID); }
			set { this[Gebuehr1FieldID] = value; }
		}

		/// <summary>
		/// Gets the non-nullable value of Gebuehr1.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal Gebuehr1Value
		{
			get { return GetDecimal(Gebuehr1FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Gebuehr2.
		/// </summary>
		public Decimal? Gebuehr2
		{
			get { return GetNullableDecimal(Gebuehr2FieldID); }
			set { this[Gebuehr2FieldID] = value; }
		}

		/// <summary>
		/// Gets the non-nullable value of Gebuehr2.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal Gebuehr2Value
		{
			get { return GetDecimal(Gebuehr2FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Gebuehr3.
		/// </summary>
		public Decimal? Gebuehr3
		{
			get { return GetNullableDecimal(Gebuehr3FieldID); }
			set { this[Gebuehr3FieldID] = value; }
		}

		/// <summary>
		/// Gets the non-nullable value of Gebuehr3.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal Gebuehr3Value
		{
			get { return GetDecimal(Gebuehr3FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Gebuehr4.
		/// </summary>
		public Decimal? Gebuehr4
		{
			get { return GetNullableDecimal(Gebuehr4FieldID); }
			set { this[Gebuehr4FieldID] = value; }
		}

		/// <summary>
		/// Gets the non-nullable value of Gebuehr4.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal Gebuehr4Value
		{
			get { return GetDecimal(Gebuehr4FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Gebuehr5.
		/// </summary>
		public Decimal? Gebuehr5
		{
			get { return GetNullableDecimal(Gebuehr5FieldID); }
			set { this[Gebuehr5FieldID] = value; }
		}

		/// <summary>
		/// Gets the non-nullable value of Gebuehr5.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal Gebuehr5Value
		{
			get { return GetDecimal(Gebuehr5FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of ZusatzBetrag1.
		/// </summary>
		public Decimal? ZusatzBetrag1
		{
			// ZusatzBetrag1 to ZusatzBetrag5 use the same nullable-plus-Value pairing as the
			// Gebuehr fields.
			get { return GetNullableDecimal(ZusatzBetrag1FieldID); }
			set { this[ZusatzBetrag1FieldID] = value; }
		}

		/// <summary>
		/// Gets the non-nullable value of ZusatzBetrag1.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal ZusatzBetrag1Value
		{
			get { return GetDecimal(ZusatzBetrag1FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of ZusatzBetrag2.
		/// </summary>
		public Decimal? ZusatzBetrag2
		{
			get { return GetNullableDecimal(ZusatzBetrag2FieldID); }
			set { this[ZusatzBetrag2FieldID] = value; }
		}

		/// <summary>
		/// Gets the non-nullable value of ZusatzBetrag2.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal ZusatzBetrag2Value
		{
			get { return GetDecimal(ZusatzBetrag2FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of ZusatzBetrag3.
		/// </summary>
		public Decimal? ZusatzBetrag3
		{
			get { return GetNullableDecimal(ZusatzBetrag3FieldID); }
			set { this[ZusatzBetrag3FieldID] = value; }
		}

		/// <summary>
		/// Gets the non-nullable value of ZusatzBetrag3.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal ZusatzBetrag3Value
		{
			get { return GetDecimal(ZusatzBetrag3FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of ZusatzBetrag4.
		/// </summary>
		public Decimal? ZusatzBetrag4
		{
			get { return GetNullableDecimal(ZusatzBetrag4FieldID); }
			set { this[ZusatzBetrag4FieldID] = value; }
		}

		/// <summary>
		/// Gets the non-nullable value of ZusatzBetrag4.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal ZusatzBetrag4Value
		{
			get { return GetDecimal(ZusatzBetrag4FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of ZusatzBetrag5.
		/// </summary>
		public Decimal? ZusatzBetrag5
		{
			get { return GetNullableDecimal(ZusatzBetrag5FieldID); }
			set { this[ZusatzBetrag5FieldID] = value; }
		}

		/// <summary>
		/// Gets the non-nullable value of ZusatzBetrag5.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal ZusatzBetrag5Value
		{
			get { return GetDecimal(ZusatzBetrag5FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Text1.
		/// </summary>
		public String Text1
		{
			// Text1 to Text20 follow the same pattern as the other optional strings. Each pairs a
			// nullable reader and setter with a hidden ...Value reader that goes through
			// GetString.
			get { return GetNullableString(Text1FieldID); }
			set { this[Text1FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Text1 as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String Text1Value
		{
			get { return GetString(Text1FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Text2.
		/// </summary>
		public String Text2
		{
			get { return GetNullableString(Text2FieldID); }
			set { this[Text2FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Text2 as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String Text2Value
		{
			get { return GetString(Text2FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Text3.
		/// </summary>
		public String Text3
		{
			get { return GetNullableString(Text3FieldID); }
			set { this[Text3FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Text3 as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String Text3Value
		{
			get { return GetString(Text3FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Text4.
		/// </summary>
		public String Text4
		{
			get { return GetNullableString(Text4FieldID); }
			set { this[Text4FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Text4 as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String Text4Value
		{
			get { return GetString(Text4FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Text5.
		/// </summary>
		public String Text5
		{
			get { return GetNullableString(Text5FieldID); }
			set { this[Text5FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Text5 as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String Text5Value
		{
			get { return GetString(Text5FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Text6.
		/// </summary>
		public String Text6
		{
			get { return GetNullableString(Text6FieldID); }
			set { this[Text6FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Text6 as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String Text6Value
		{
			get { return GetString(Text6FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Text7.
		/// </summary>
		public String Text7
		{
			get { return GetNullableString(Text7FieldID); }
			set { this[Text7FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Text7 as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String Text7Value
		{
			get { return GetString(Text7FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Text8.
		/// </summary>
		public String Text8
		{
			get { return GetNullableString(Text8FieldID); }
			set { this[Text8FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Text8 as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String Text8Value
		{
			get { return GetString(Text8FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Text9.
		/// </summary>
		public String Text9
		{
			get { return GetNullableString(Text9FieldID); }
			set { this[Text9FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Text9 as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String Text9Value
		{
			get { return GetString(Text9FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Text10.
		/// </summary>
		public String Text10
		{
			get { return GetNullableString(Text10FieldID); }
			set { this[Text10FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Text10 as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String Text10Value
		{
			get { return GetString(Text10FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Text11.
		/// </summary>
		public String Text11
		{
			get { return GetNullableString(Text11FieldID); }
			set { this[Text11FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Text11 as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String Text11Value
		{
			get { return GetString(Text11FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Text12.
		/// </summary>
		public String Text12
		{
			get { return GetNullableString(Text12FieldID); }
			set { this[Text12FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Text12 as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String Text12Value
		{
			get { return GetString(Text12FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Text13.
		/// </summary>
		public String Text13
		{
			get { return GetNullableString(Text13FieldID); }
			set { this[Text13FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Text13 as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String Text13Value
		{
			get { return GetString(Text13FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Text14.
		/// </summary>
		public String Text14
		{
			get { return GetNullableString(Text14FieldID); }
			set { this[Text14FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Text14 as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String Text14Value
		{
			get { return GetString(Text14FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Text15.
		/// </summary>
		public String Text15
		{
			get { return GetNullableString(Text15FieldID); }
			set { this[Text15FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Text15 as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String Text15Value
		{
			get { return GetString(Text15FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Text16.
		/// </summary>
		public String Text16
		{
			get { return GetNullableString(Text16FieldID); }
			set { this[Text16FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Text16 as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String Text16Value
		{
			get { return GetString(Text16FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Text17.
		/// </summary>
		public String Text17
		{
			get { return GetNullableString(Text17FieldID); }
			set { this[Text17FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Text17 as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String Text17Value
		{
			get { return GetString(Text17FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Text18.
		/// </summary>
		public String Text18
		{
			get { return GetNullableString(Text18FieldID); }
			set { this[Text18FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Text18 as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String Text18Value
		{
			get { return GetString(Text18FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Text19.
		/// </summary>
		public String Text19
		{
			get { return GetNullableString(Text19FieldID); }
			set { this[Text19FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Text19 as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String Text19Value
		{
			get { return GetString(Text19FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Text20.
		/// </summary>
		public String Text20
		{
			get { return GetNullableString(Text20FieldID); }
			set { this[Text20FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Text20 as string.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String Text20Value
		{
			get { return GetString(Text20FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Timestamp.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Byte[] Timestamp
		{
			// The stored Timestamp is exposed as a raw byte array, read through GetBytes and set
			// through the indexer. It is hidden from binding and from property browsers, unlike
			// the other settable fields.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion
		#region implementation

		/// <summary>
		/// Gets the type of this entity.
		/// </summary>
		public override Type EntityType
		{
			// This returns the concrete item type so code that works only with the base EntityItem
			// can still find out which entity an instance is.
			get { return typeof(GSKontoauszuegeItem); }
		}

        #endregion










        #region Static factory methods

        /// <summary>
        /// Creates a new instance.
        /// </summary>
        public static GSKontoauszuegeItem Create(IEntityAdapter adapter, Int32 iD, Int16 mandant, String hB)
        {
			// The new entity holds only the three key values. Every other field stays unset until
			// a caller assigns it, and nothing is written to or read from storage here.
			GSKontoauszuegeItem entity = new GSKontoauszuegeItem(iD, mandant, hB);
			// The adapter is attached at creation so later operations on this instance can use it.
			// The constructors never set an adapter, so an instance built directly stays without
			// one until it is assigned.
			entity.Adapter = adapter; 
			return (GSKontoauszuegeItem) entity; 
        }

		/// <summary>
		/// Loads an instance from database storage.
		/// </summary>
		public static GSKontoauszuegeItem Fetch(IEntityAdapter adapter, Int32 iD, Int16 mandant, String hB)
		{
			// This overload is a shorthand for the full fetch with the uncommitted-snapshot flag
			// set to false.
			return Fetch(adapter, iD, mandant, hB, false);
		}

		/// <summary>
		/// Loads an instance from database storage.
		/// </summary>
		public static GSKontoauszuegeItem Fetch(IEntityAdapter adapter, Int32 iD, Int16 mandant, String hB, Boolean uncommittedSnapshot)
		{
			// The three clause parameters ID, Mandant and HB together form the lookup key for a
			// statement line. All three are always added, so a fetch never matches on a partial
			// key.
			QueryParameterList queryParameters = new QueryParameterList();
			// The snapshot flag is set before the clause parameters are added and is passed
			// through unchanged to the adapter. The four-argument overload always passes false, so
			// an uncommitted snapshot is only requested when a caller asks for it explicitly.
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// The clause parameters are keyed by the same field ID constants that name the values
			// in the entity's field store. Renaming one of these constants changes both the query
			// column and the field name at the same time.
			queryParameters.AddClauseParameter(IDFieldID, iD);
			queryParameters.AddClauseParameter(MandantFieldID, mandant);
			queryParameters.AddClauseParameter(HBFieldID, hB);
			return Fetch(adapter, queryParameters);
		}

		/// <summary>
		/// Fetches an entity instance given the provided query parameters.
		/// </summary>
		/// <param name="adapter">The entity adapter to use when fetching the entity.</param>
		/// <param name="parameters">The query parameters used when fetching the entity.</param>
		/// <returns>The fetched <see cref="GSKontoauszuegeItem"/> instance.</returns>
		public static GSKontoauszuegeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// All the key-based overloads end here, so this line is the only place the entity
			// touches the adapter for loading. The outcome when no row matches is left entirely to
			// the adapter; this method adds no check of its own.
			return adapter.Fetch <GSKontoauszuegeItem>(parameters);
		}

		/// <summary>
		/// Sends a request to delete this instance from database storage.
		/// </summary>
		public static Boolean Delete(IEntityAdapter adapter, Int32 iD, Int16 mandant, String hB)
		{
			// The entity is built from the three key values only. No other field, including
			// Timestamp, is set before it is handed to the adapter, so the delete request carries
			// nothing beyond the key.
			GSKontoauszuegeItem entity = new GSKontoauszuegeItem(iD, mandant, hB);
			// Only the success flag of the try-result is returned, so callers can see that a
			// delete failed but not why. A failure comes back as false instead of being raised
			// from this method.
			return adapter.TryDelete(entity).IsSucceeded; 
		}

        #endregion

		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{

		}
	}
}
