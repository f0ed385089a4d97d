using System;
using System.Data;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Provides a strong-typed unit of work for working with the TempBilanzKontenNachweis table.
	/// </summary>
	[Serializable()]
	public class TempBilanzKontenNachweisItem : EntityItem
	{
		#region Class Constants
		/// <summary>
		/// Each constant is the key used both by the typed getters and setters and by the query
		/// clauses in Fetch. Changing one string changes which field is read, written and filtered
		/// on.
		/// </summary>
		public const string PositionIDFieldID = "PositionID";
		public const string SaKtoFieldID = "SaKto";
		public const string FormelIDFieldID = "FormelID";
		public const string BerichtFieldID = "Bericht";
		public const string MandantFieldID = "Mandant";
		public const string ConnIDFieldID = "ConnID";
		public const string IDFieldID = "ID";
		public const string PositionNameFieldID = "PositionName";
		public const string FormelNameFieldID = "FormelName";
		public const string FormelTextFieldID = "FormelText";
		public const string ValuePeriode1FieldID = "ValuePeriode1";
		public const string ValueVergleich1FieldID = "ValueVergleich1";
		public const string ValueDavon1FieldID = "ValueDavon1";
		public const string FormelValuePeriode1FieldID = "FormelValuePeriode1";
		public const string FormelErrorMsgPeriode1FieldID = "FormelErrorMsgPeriode1";
		public const string FormelValueVergleich1FieldID = "FormelValueVergleich1";
		public const string FormelErrorMsgVergleich1FieldID = "FormelErrorMsgVergleich1";
		public const string ValuePeriode2FieldID = "ValuePeriode2";
		public const string ValueVergleich2FieldID = "ValueVergleich2";
		public const string ValueDavon2FieldID = "ValueDavon2";
		public const string FormelValuePeriode2FieldID = "FormelValuePeriode2";
		public const string FormelErrorMsgPeriode2FieldID = "FormelErrorMsgPeriode2";
		public const string FormelValueVergleich2FieldID = "FormelValueVergleich2";
		public const string FormelErrorMsgVergleich2FieldID = "FormelErrorMsgVergleich2";
		public const string ValuePeriode3FieldID = "ValuePeriode3";
		public const string ValueVergleich3FieldID = "ValueVergleich3";
		public const string ValueDavon3FieldID = "ValueDavon3";
		public const string FormelValuePeriode3FieldID = "FormelValuePeriode3";
		public const string FormelErrorMsgPeriode3FieldID = "FormelErrorMsgPeriode3";
		public const string FormelValueVergleich3FieldID = "FormelValueVergleich3";
		public const string FormelErrorMsgVergleich3FieldID = "FormelErrorMsgVergleich3";
		public const string ValuePeriode4FieldID = "ValuePeriode4";
		public const string ValueVergleich4FieldID = "ValueVergleich4";
		public const string ValueDavon4FieldID = "ValueDavon4";
		public const string FormelValuePeriode4FieldID = "FormelValuePeriode4";
		public const string FormelErrorMsgPeriode4FieldID = "FormelErrorMsgPeriode4";
		public const string FormelValueVergleich4FieldID = "FormelValueVergleich4";
		public const string FormelErrorMsgVergleich4FieldID = "FormelErrorMsgVergleich4";
		public const string ValuePeriode5FieldID = "ValuePeriode5";
		public const string ValueVergleich5FieldID = "ValueVergleich5";
		public const string ValueDavon5FieldID = "ValueDavon5";
		public const string FormelValuePeriode5FieldID = "FormelValuePeriode5";
		public const string FormelErrorMsgPeriode5FieldID = "FormelErrorMsgPeriode5";
		public const string FormelValueVergleich5FieldID = "FormelValueVergleich5";
		public const string FormelErrorMsgVergleich5FieldID = "FormelErrorMsgVergleich5";
		public const string ValuePeriode6FieldID = "ValuePeriode6";
		public const string ValueVergleich6FieldID = "ValueVergleich6";
		public const string ValueDavon6FieldID = "ValueDavon6";
		public const string FormelValuePeriode6FieldID = "FormelValuePeriode6";
		public const string FormelErrorMsgPeriode6FieldID = "FormelErrorMsgPeriode6";
		public const string FormelValueVergleich6FieldID = "FormelValueVergleich6";
		public const string FormelErrorMsgVergleich6FieldID = "FormelErrorMsgVergleich6";
		public const string ValuePeriode7FieldID = "ValuePeriode7";
		public const string ValueVergleich7FieldID = "ValueVergleich7";
		public const string ValueDavon7FieldID = "ValueDavon7";
		public const string FormelValuePeriode7FieldID = "FormelValuePeriode7";
		public const string FormelErrorMsgPeriode7FieldID = "FormelErrorMsgPeriode7";
		public const string FormelValueVergleich7FieldID = "FormelValueVergleich7";
		public const string FormelErrorMsgVergleich7FieldID = "FormelErrorMsgVergleich7";
		public const string ValuePeriode8FieldID = "ValuePeriode8";
		public const string ValueVergleich8FieldID = "ValueVergleich8";
		public const string ValueDavon8FieldID = "ValueDavon8";
		public const string FormelValuePeriode8FieldID = "FormelValuePeriode8";
		public const string FormelErrorMsgPeriode8FieldID = "FormelErrorMsgPeriode8";
		public const string FormelValueVergleich8FieldID = "FormelValueVergleich8";
		public const string FormelErrorMsgVergleich8FieldID = "FormelErrorMsgVergleich8";
		public const string DavonWert1FieldID = "DavonWert1";
		public const string DavonWert2FieldID = "DavonWert2";
		public const string DavonWert3FieldID = "DavonWert3";
		public const string DavonWert4FieldID = "DavonWert4";
		public const string DavonWert5FieldID = "DavonWert5";
		public const string DavonWert6FieldID = "DavonWert6";
		public const string DavonWert7FieldID = "DavonWert7";
		public const string DavonWert8FieldID = "DavonWert8";
		public const string KostenstellenText1FieldID = "KostenstellenText1";
		public const string KostenstellenText2FieldID = "KostenstellenText2";
		public const string KostenstellenText3FieldID = "KostenstellenText3";
		public const string KostenstellenText4FieldID = "KostenstellenText4";
		public const string KostenstelleUeberschriftFieldID = "KostenstelleUeberschrift";
		/// <summary>
		/// Timestamp is not part of the key and is not passed by Create, Fetch or Delete.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Constructors
		/// <summary>
		/// Initializes a new instance of the <see cref="TempBilanzKontenNachweisItem"/> class.
		/// </summary>
		public TempBilanzKontenNachweisItem() { }

		/// <summary>
		/// Initializes a new instance of the <see cref="TempBilanzKontenNachweisItem"/> class.
		/// </summary>
		public TempBilanzKontenNachweisItem(int connID, short positionID, int bericht, string saKto, short mandant, short formelID)
		{
			// These six assignments set the composite key that Fetch and Delete filter on. All
			// other fields stay unset until they are assigned.
			this.ConnID = connID;
			this.PositionID = positionID;
			this.Bericht = bericht;
			this.SaKto = saKto;
			this.Mandant = mandant;
			this.FormelID = formelID;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="TempBilanzKontenNachweisItem"/> class, copying
		/// the values of an existing instance.
		/// </summary>
		/// <param name="source">A <see cref="TempBilanzKontenNachweisItem"/> object containing the values to copy.</param>
		public TempBilanzKontenNachweisItem(TempBilanzKontenNachweisItem source)
		{
			// Every value is copied through Clone, so the new item starts in whatever state Clone
			// produces from the source.
			this.Clone(source);
		}
		#endregion

		#region Public Properties
		
		/// <summary>
		/// Gets or sets the PositionID property.
		/// </summary>
		/// <value>A <see cref="System.Int16"/> containing the PositionID.</value>
		public short PositionID
		{
			// The key fields PositionID, SaKto, FormelID, Bericht, Mandant and ConnID have only
			// non-nullable getters. They have no separate Value accessor, unlike the optional
			// fields.
			get 
			{
				return this.GetInt16(PositionIDFieldID); 
			}
			set
			{
				this[PositionIDFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the SaKto property.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the SaKto.</value>
		public string SaKto
		{
			get
			{
				// SaKto is a key field, so it is read with GetString and not GetNullableString,
				// which the optional text fields use.
				return this.GetString(SaKtoFieldID);
			}
			set
			{
				this[SaKtoFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the FormelID property.
		/// </summary>
		/// <value>A <see cref="System.Int16"/> containing the FormelID.</value>
		public short FormelID
		{
			get 
			{
				return this.GetInt16(FormelIDFieldID); 
			}
			set
			{
				this[FormelIDFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the Bericht property.
		/// </summary>
		/// <value>A <see cref="System.Int32"/> containing the Bericht.</value>
		public int Bericht
		{
			get 
			{
				return this.GetInt32(BerichtFieldID); 
			}
			set
			{
				this[BerichtFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the Mandant property.
		/// </summary>
		/// <value>A <see cref="System.Int16"/> containing the Mandant.</value>
		public short Mandant
		{
			get 
			{
				return this.GetInt16(MandantFieldID); 
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the ConnID property.
		/// </summary>
		/// <value>A <see cref="System.Int32"/> containing the ConnID.</value>
		public int ConnID
		{
			get 
			{
				return this.GetInt32(ConnIDFieldID); 
			}
			set
			{
				this[ConnIDFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the ID property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Int32}"/> containing the ID.</value>
		public Nullable<int> ID
		{
			get
			{
				// ID is read as nullable and is not part of the composite key. The item is located
				// by the six key fields, never by ID.
				return this.GetNullableInt32(IDFieldID);
			}
			set
			{
				this[IDFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the ID value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Int32"/> containing the ID of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int IDValue
		{
			get
			{
				// IDValue reads the same field as ID through the non-nullable getter. It is
				// read-only and hidden from data binding and property grids.
				return this.GetInt32(IDFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the PositionName property.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the PositionName.</value>
		public string PositionName
		{
			get
			{
				// The optional text fields come in pairs. The bindable property reads through
				// GetNullableString; the hidden ...Value property reads the same field through
				// GetString.
				return this.GetNullableString(PositionNameFieldID);
			}
			set
			{
				this[PositionNameFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the PositionName value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the PositionName of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string PositionNameValue
		{
			get
			{
				// This accessor has no setter. Writes go through PositionName, which shares the
				// same field key.
				return this.GetString(PositionNameFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the FormelName property.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the FormelName.</value>
		public string FormelName
		{
			get
			{
				return this.GetNullableString(FormelNameFieldID);
			}
			set
			{
				this[FormelNameFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the FormelName value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the FormelName of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string FormelNameValue
		{
			get
			{
				return this.GetString(FormelNameFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the FormelText property.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the FormelText.</value>
		public string FormelText
		{
			get
			{
				return this.GetNullableString(FormelTextFieldID);
			}
			set
			{
				this[FormelTextFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the FormelText value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the FormelText of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string FormelTextValue
		{
			get
			{
				return this.GetString(FormelTextFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the ValuePeriode1 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the ValuePeriode1.</value>
		public Nullable<decimal> ValuePeriode1
		{
			get
			{
				// Periods 1 to 8 each have the same seven fields: ValuePeriode, ValueVergleich,
				// ValueDavon, FormelValuePeriode, FormelErrorMsgPeriode, FormelValueVergleich and
				// FormelErrorMsgVergleich. Adding a ninth period means a new constant and a new
				// accessor pair for each of them.
				return this.GetNullableDecimal(ValuePeriode1FieldID);
			}
			set
			{
				this[ValuePeriode1FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the ValuePeriode1 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the ValuePeriode1 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal ValuePeriode1Value
		{
			get
			{
				// This is the read-only, non-nullable view of ValuePeriode1. The decimal ...Value
				// properties all follow this pattern and are hidden from binding and browsing.
				return this.GetDecimal(ValuePeriode1FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the ValueVergleich1 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the ValueVergleich1.</value>
		public Nullable<decimal> ValueVergleich1
		{
			get
			{
				return this.GetNullableDecimal(ValueVergleich1FieldID);
			}
			set
			{
				this[ValueVergleich1FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the ValueVergleich1 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the ValueVergleich1 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal ValueVergleich1Value
		{
			get
			{
				return this.GetDecimal(ValueVergleich1FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the ValueDavon1 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the ValueDavon1.</value>
		public Nullable<decimal> ValueDavon1
		{
			get
			{
				return this.GetNullableDecimal(ValueDavon1FieldID);
			}
			set
			{
				this[ValueDavon1FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the ValueDavon1 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the ValueDavon1 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal ValueDavon1Value
		{
			get
			{
				return this.GetDecimal(ValueDavon1FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the FormelValuePeriode1 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the FormelValuePeriode1.</value>
		public Nullable<decimal> FormelValuePeriode1
		{
			get
			{
				return this.GetNullableDecimal(FormelValuePeriode1FieldID);
			}
			set
			{
				this[FormelValuePeriode1FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the FormelValuePeriode1 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the FormelValuePeriode1 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal FormelValuePeriode1Value
		{
			get
			{
				return this.GetDecimal(FormelValuePeriode1FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the FormelErrorMsgPeriode1 property.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the FormelErrorMsgPeriode1.</value>
		public string FormelErrorMsgPeriode1
		{
			get
			{
				return this.GetNullableString(FormelErrorMsgPeriode1FieldID);
			}
			set
			{
				this[FormelErrorMsgPeriode1FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the FormelErrorMsgPeriode1 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the FormelErrorMsgPeriode1 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string FormelErrorMsgPeriode1Value
		{
			get
			{
				return this.GetString(FormelErrorMsgPeriode1FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the FormelValueVergleich1 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the FormelValueVergleich1.</value>
		public Nullable<decimal> FormelValueVergleich1
		{
			get
			{
				return this.GetNullableDecimal(FormelValueVergleich1FieldID);
			}
			set
			{
				this[FormelValueVergleich1FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the FormelValueVergleich1 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the FormelValueVergleich1 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal FormelValueVergleich1Value
		{
			get
			{
				return this.GetDecimal(FormelValueVergleich1FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the FormelErrorMsgVergleich1 property.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the FormelErrorMsgVergleich1.</value>
		public string FormelErrorMsgVergleich1
		{
			get
			{
				return this.GetNullableString(FormelErrorMsgVergleich1FieldID);
			}
			set
			{
				this[FormelErrorMsgVergleich1FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the FormelErrorMsgVergleich1 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the FormelErrorMsgVergleich1 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string FormelErrorMsgVergleich1Value
		{
			get
			{
				return this.GetString(FormelErrorMsgVergleich1FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the ValuePeriode2 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the ValuePeriode2.</value>
		public Nullable<decimal> ValuePeriode2
		{
			get
			{
				return this.GetNullableDecimal(ValuePeriode2FieldID);
			}
			set
			{
				this[ValuePeriode2FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the ValuePeriode2 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the ValuePeriode2 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal ValuePeriode2Value
		{
			get
			{
				return this.GetDecimal(ValuePeriode2FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the ValueVergleich2 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the ValueVergleich2.</value>
		public Nullable<decimal> ValueVergleich2
		{
			get
			{
				return this.GetNullableDecimal(ValueVergleich2FieldID);
			}
			set
			{
				this[ValueVergleich2FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the ValueVergleich2 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the ValueVergleich2 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal ValueVergleich2Value
		{
			get
			{
				return this.GetDecimal(ValueVergleich2FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the ValueDavon2 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the ValueDavon2.</value>
		public Nullable<decimal> ValueDavon2
		{
			get
			{
				return this.GetNullableDecimal(ValueDavon2FieldID);
			}
			set
			{
				this[ValueDavon2FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the ValueDavon2 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the ValueDavon2 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal ValueDavon2Value
		{
			get
			{
				return this.GetDecimal(ValueDavon2FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the FormelValuePeriode2 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the FormelValuePeriode2.</value>
		public Nullable<decimal> FormelValuePeriode2
		{
			get
			{
				return this.GetNullableDecimal(FormelValuePeriode2FieldID);
			}
			set
			{
				this[FormelValuePeriode2FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the FormelValuePeriode2 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the FormelValuePeriode2 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal FormelValuePeriode2Value
		{
			get
			{
				return this.GetDecimal(FormelValuePeriode2FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the FormelErrorMsgPeriode2 property.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the FormelErrorMsgPeriode2.</value>
		public string FormelErrorMsgPeriode2
		{
			get
			{
				return this.GetNullableString(FormelErrorMsgPeriode2FieldID);
			}
			set
			{
				this[FormelErrorMsgPeriode2FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the FormelErrorMsgPeriode2 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the FormelErrorMsgPeriode2 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string FormelErrorMsgPeriode2Value
		{
			get
			{
				return this.GetString(FormelErrorMsgPeriode2FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the FormelValueVergleich2 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the FormelValueVergleich2.</value>
		public Nullable<decimal> FormelValueVergleich2
		{
			get
			{
				return this.GetNullableDecimal(FormelValueVergleich2FieldID);
			}
			set
			{
				this[FormelValueVergleich2FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the FormelValueVergleich2 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the FormelValueVergleich2 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal FormelValueVergleich2Value
		{
			get
			{
				return this.GetDecimal(FormelValueVergleich2FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the FormelErrorMsgVergleich2 property.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the FormelErrorMsgVergleich2.</value>
		public string FormelErrorMsgVergleich2
		{
			get
			{
				return this.GetNullableString(FormelErrorMsgVergleich2FieldID);
			}
			set
			{
				this[FormelErrorMsgVergleich2FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the FormelErrorMsgVergleich2 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the FormelErrorMsgVergleich2 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string FormelErrorMsgVergleich2Value
		{
			get
			{
				return this.GetString(FormelErrorMsgVergleich2FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the ValuePeriode3 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the ValuePeriode3.</value>
		public Nullable<decimal> ValuePeriode3
		{
			get
			{
				return this.GetNullableDecimal(ValuePeriode3FieldID);
			}
			set
			{
				this[ValuePeriode3FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the ValuePeriode3 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the ValuePeriode3 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal ValuePeriode3Value
		{
			get
			{
				return this.GetDecimal(ValuePeriode3FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the ValueVergleich3 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the ValueVergleich3.</value>
		public Nullable<decimal> ValueVergleich3
		{
			get
			{
				return this.GetNullableDecimal(ValueVergleich3FieldID);
			}
			set
			{
				this[ValueVergleich3FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the ValueVergleich3 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the ValueVergleich3 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal ValueVergleich3Value
		{
			get
			{
				return this.GetDecimal(ValueVergleich3FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the ValueDavon3 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the ValueDavon3.</value>
		public Nullable<decimal> ValueDavon3
		{
			get
			{
				return this.GetNullableDecimal(ValueDavon3FieldID);
			}
			set
			{
				this[ValueDavon3FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the ValueDavon3 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the ValueDavon3 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal ValueDavon3Value
		{
			get
			{
				return this.GetDecimal(ValueDavon3FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the FormelValuePeriode3 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the FormelValuePeriode3.</value>
		public Nullable<decimal> FormelValuePeriode3
		{
			get
			{
				return this.GetNullableDecimal(FormelValuePeriode3FieldID);
			}
			set
			{
				this[FormelValuePeriode3FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the FormelValuePeriode3 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the FormelValuePeriode3 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal FormelValuePeriode3Value
		{
			get
			{
				return this.GetDecimal(FormelValuePeriode3FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the FormelErrorMsgPeriode3 property.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the FormelErrorMsgPeriode3.</value>
		public string FormelErrorMsgPeriode3
		{
			get
			{
				return this.GetNullableString(FormelErrorMsgPeriode3FieldID);
			}
			set
			{
				this[FormelErrorMsgPeriode3FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the FormelErrorMsgPeriode3 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the FormelErrorMsgPeriode3 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string FormelErrorMsgPeriode3Value
		{
			get
			{
				return this.GetString(FormelErrorMsgPeriode3FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the FormelValueVergleich3 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the FormelValueVergleich3.</value>
		public Nullable<decimal> FormelValueVergleich3
		{
			get
			{
				return this.GetNullableDecimal(FormelValueVergleich3FieldID);
			}
			set
			{
				this[FormelValueVergleich3FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the FormelValueVergleich3 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the FormelValueVergleich3 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal FormelValueVergleich3Value
		{
			get
			{
				return this.GetDecimal(FormelValueVergleich3FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the FormelErrorMsgVergleich3 property.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the FormelErrorMsgVergleich3.</value>
		public string FormelErrorMsgVergleich3
		{
			get
			{
				return this.GetNullableString(FormelErrorMsgVergleich3FieldID);
			}
			set
			{
				this[FormelErrorMsgVergleich3FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the FormelErrorMsgVergleich3 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the FormelErrorMsgVergleich3 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string FormelErrorMsgVergleich3Value
		{
			get
			{
				return this.GetString(FormelErrorMsgVergleich3FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the ValuePeriode4 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the ValuePeriode4.</value>
		public Nullable<decimal> ValuePeriode4
		{
			get
			{
				return this.GetNullableDecimal(ValuePeriode4FieldID);
			}
			set
			{
				this[ValuePeriode4FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the ValuePeriode4 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the ValuePeriode4 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal ValuePeriode4Value
		{
			get
			{
				return this.GetDecimal(ValuePeriode4FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the ValueVergleich4 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the ValueVergleich4.</value>
		public Nullable<decimal> ValueVergleich4
		{
			get
			{
				return this.GetNullableDecimal(ValueVergleich4FieldID);
			}
			set
			{
				this[ValueVergleich4FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the ValueVergleich4 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the ValueVergleich4 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal ValueVergleich4Value
		{
			get
			{
				return this.GetDecimal(ValueVergleich4FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the ValueDavon4 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the ValueDavon4.</value>
		public Nullable<decimal> ValueDavon4
		{
			get
			{
				return this.GetNullableDecimal(ValueDavon4FieldID);
			}
			set
			{
				this[ValueDavon4FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the ValueDavon4 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the ValueDavon4 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal ValueDavon4Value
		{
			get
			{
				return this.GetDecimal(ValueDavon4FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the FormelValuePeriode4 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the FormelValuePeriode4.</value>
		public Nullable<decimal> FormelValuePeriode4
		{
			get
			{
				return this.GetNullableDecimal(FormelValuePeriode4FieldID);
			}
			set
			{
				this[FormelValuePeriode4FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the FormelValuePeriode4 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the FormelValuePeriode4 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal FormelValuePeriode4Value
		{
			get
			{
				return this.GetDecimal(FormelValuePeriode4FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the FormelErrorMsgPeriode4 property.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the FormelErrorMsgPeriode4.</value>
		public string FormelErrorMsgPeriode4
		{
			get
			{
				return this.GetNullableString(FormelErrorMsgPeriode4FieldID);
			}
			set
			{
				this[FormelErrorMsgPeriode4FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the FormelErrorMsgPeriode4 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the FormelErrorMsgPeriode4 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string FormelErrorMsgPeriode4Value
		{
			get
			{
				return this.GetString(FormelErrorMsgPeriode4FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the FormelValueVergleich4 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the FormelValueVergleich4.</value>
		public Nullable<decimal> FormelValueVergleich4
		{
			get
			{
				return this.GetNullableDecimal(FormelValueVergleich4FieldID);
			}
			set
			{
				this[FormelValueVergleich4FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the FormelValueVergleich4 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the FormelValueVergleich4 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal FormelValueVergleich4Value
		{
			get
			{
				return this.GetDecimal(FormelValueVergleich4FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the FormelErrorMsgVergleich4 property.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the FormelErrorMsgVergleich4.</value>
		public string FormelErrorMsgVergleich4
		{
			get
			{
				return this.GetNullableString(FormelErrorMsgVergleich4FieldID);
			}
			set
			{
				this[FormelErrorMsgVergleich4FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the FormelErrorMsgVergleich4 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the FormelErrorMsgVergleich4 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string FormelErrorMsgVergleich4Value
		{
			get
			{
				return this.GetString(FormelErrorMsgVergleich4FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the ValuePeriode5 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the ValuePeriode5.</value>
		public Nullable<decimal> ValuePeriode5
		{
			get
			{
				return this.GetNullableDecimal(ValuePeriode5FieldID);
			}
			set
			{
				this[ValuePeriode5FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the ValuePeriode5 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the ValuePeriode5 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal ValuePeriode5Value
		{
			get
			{
				return this.GetDecimal(ValuePeriode5FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the ValueVergleich5 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the ValueVergleich5.</value>
		public Nullable<decimal> ValueVergleich5
		{
			get
			{
				return this.GetNullableDecimal(ValueVergleich5FieldID);
			}
			set
			{
				this[ValueVergleich5FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the ValueVergleich5 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the ValueVergleich5 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal ValueVergleich5Value
		{
			get
			{
				return this.GetDecimal(ValueVergleich5FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the ValueDavon5 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the ValueDavon5.</value>
		public Nullable<decimal> ValueDavon5
		{
			get
			{
				return this.GetNullableDecimal(ValueDavon5FieldID);
			}
			set
			{
				this[ValueDavon5FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the ValueDavon5 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the ValueDavon5 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal ValueDavon5Value
		{
			get
			{
				return this.GetDecimal(ValueDavon5FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the FormelValuePeriode5 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the FormelValuePeriode5.</value>
		public Nullable<decimal> FormelValuePeriode5
		{
			get
			{
				return this.GetNullableDecimal(FormelValuePeriode5FieldID);
			}
			set
			{
				this[FormelValuePeriode5FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the FormelValuePeriode5 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the FormelValuePeriode5 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal FormelValuePeriode5Value
		{
			get
			{
				return this.GetDecimal(FormelValuePeriode5FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the FormelErrorMsgPeriode5 property.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the FormelErrorMsgPeriode5.</value>
		public string FormelErrorMsgPeriode5
		{
			get
			{
				return this.GetNullableString(FormelErrorMsgPeriode5FieldID);
			}
			set
			{
				this[FormelErrorMsgPeriode5FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the FormelErrorMsgPeriode5 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the FormelErrorMsgPeriode5 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string FormelErrorMsgPeriode5Value
		{
			get
			{
				return this.GetString(FormelErrorMsgPeriode5FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the FormelValueVergleich5 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the FormelValueVergleich5.</value>
		public Nullable<decimal> FormelValueVergleich5
		{
			get
			{
				return this.GetNullableDecimal(FormelValueVergleich5FieldID);
			}
			set
			{
				this[FormelValueVergleich5FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the FormelValueVergleich5 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the FormelValueVergleich5 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal FormelValueVergleich5Value
		{
			get
			{
				return this.GetDecimal(FormelValueVergleich5FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the FormelErrorMsgVergleich5 property.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the FormelErrorMsgVergleich5.</value>
		public string FormelErrorMsgVergleich5
		{
			get
			{
				return this.GetNullableString(FormelErrorMsgVergleich5FieldID);
			}
			set
			{
				this[FormelErrorMsgVergleich5FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the FormelErrorMsgVergleich5 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the FormelErrorMsgVergleich5 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string FormelErrorMsgVergleich5Value
		{
			get
			{
				return this.GetString(FormelErrorMsgVergleich5FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the ValuePeriode6 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the ValuePeriode6.</value>
		public Nullable<decimal> ValuePeriode6
		{
			get
			{
				return this.GetNullableDecimal(ValuePeriode6FieldID);
			}
			set
			{
				this[ValuePeriode6FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the ValuePeriode6 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the ValuePeriode6 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal ValuePeriode6Value
		{
			get
			{
				return this.GetDecimal(ValuePeriode6FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the ValueVergleich6 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the ValueVergleich6.</value>
		public Nullable<decimal> ValueVergleich6
		{
			get
			{
				return this.GetNullableDecimal(ValueVergleich6FieldID);
			}
			set
			{
				this[ValueVergleich6FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the ValueVergleich6 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the ValueVergleich6 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal ValueVergleich6Value
		{
			get
			{
				return this.GetDecimal(ValueVergleich6FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the ValueDavon6 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the ValueDavon6.</value>
		public Nullable<decimal> ValueDavon6
		{
			get
			{
				return this.GetNullableDecimal(ValueDavon6FieldID);
			}
			set
			{
				this[ValueDavon6FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the ValueDavon6 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the ValueDavon6 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal ValueDavon6Value
		{
			get
			{
				return this.GetDecimal(ValueDavon6FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the FormelValuePeriode6 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the FormelValuePeriode6.</value>
		public Nullable<decimal> FormelValuePeriode6
		{
			get
			{
				return this.GetNullableDecimal(FormelValuePeriode6FieldID);
			}
			set
			{
				this[FormelValuePeriode6FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the FormelValuePeriode6 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the FormelValuePeriode6 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal FormelValuePeriode6Value
		{
			get
			{
				return this.GetDecimal(FormelValuePeriode6FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the FormelErrorMsgPeriode6 property.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the FormelErrorMsgPeriode6.</value>
		public string FormelErrorMsgPeriode6
		{
			get
			{
				return this.GetNullableString(FormelErrorMsgPeriode6FieldID);
			}
			set
			{
				this[FormelErrorMsgPeriode6FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the FormelErrorMsgPeriode6 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the FormelErrorMsgPeriode6 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string FormelErrorMsgPeriode6Value
		{
			get
			{
				return this.GetString(FormelErrorMsgPeriode6FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the FormelValueVergleich6 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the FormelValueVergleich6.</value>
		public Nullable<decimal> FormelValueVergleich6
		{
			get
			{
				return this.GetNullableDecimal(FormelValueVergleich6FieldID);
			}
			set
			{
				this[FormelValueVergleich6FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the FormelValueVergleich6 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the FormelValueVergleich6 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal FormelValueVergleich6Value
		{
			get
			{
				return this.GetDecimal(FormelValueVergleich6FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the FormelErrorMsgVergleich6 property.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the FormelErrorMsgVergleich6.</value>
		public string FormelErrorMsgVergleich6
		{
			get
			{
				return this.GetNullableString(FormelErrorMsgVergleich6FieldID);
			}
			set
			{
				this[FormelErrorMsgVergleich6FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the FormelErrorMsgVergleich6 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the FormelErrorMsgVergleich6 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string FormelErrorMsgVergleich6Value
		{
			get
			{
				return this.GetString(FormelErrorMsgVergleich6FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the ValuePeriode7 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the ValuePeriode7.</value>
		public Nullable<decimal> ValuePeriode7
		{
			get
			{
				return this.GetNullableDecimal(ValuePeriode7FieldID);
			}
			set
			{
				this[ValuePeriode7FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the ValuePeriode7 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the ValuePeriode7 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal ValuePeriode7Value
		{
			get
			{
				return this.GetDecimal(ValuePeriode7FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the ValueVergleich7 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the ValueVergleich7.</value>
		public Nullable<decimal> ValueVergleich7
		{
			get
			{
				return this.GetNullableDecimal(ValueVergleich7FieldID);
			}
			set
			{
				this[ValueVergleich7FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the ValueVergleich7 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the ValueVergleich7 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal ValueVergleich7Value
		{
			get
			{
				return this.GetDecimal(ValueVergleich7FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the ValueDavon7 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the ValueDavon7.</value>
		public Nullable<decimal> ValueDavon7
		{
			get
			{
				return this.GetNullableDecimal(ValueDavon7FieldID);
			}
			set
			{
				this[ValueDavon7FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the ValueDavon7 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the ValueDavon7 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal ValueDavon7Value
		{
			get
			{
				return this.GetDecimal(ValueDavon7FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the FormelValuePeriode7 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the FormelValuePeriode7.</value>
		public Nullable<decimal> FormelValuePeriode7
		{
			get
			{
				return this.GetNullableDecimal(FormelValuePeriode7FieldID);
			}
			set
			{
				this[FormelValuePeriode7FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the FormelValuePeriode7 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the FormelValuePeriode7 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal FormelValuePeriode7Value
		{
			get
			{
				return this.GetDecimal(FormelValuePeriode7FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the FormelErrorMsgPeriode7 property.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the FormelErrorMsgPeriode7.</value>
		public string FormelErrorMsgPeriode7
		{
			get
			{
				return this.GetNullableString(FormelErrorMsgPeriode7FieldID);
			}
			set
			{
				this[FormelErrorMsgPeriode7FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the FormelErrorMsgPeriode7 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the FormelErrorMsgPeriode7 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string FormelErrorMsgPeriode7Value
		{
			get
			{
				return this.GetString(FormelErrorMsgPeriode7FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the FormelValueVergleich7 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the FormelValueVergleich7.</value>
		public Nullable<decimal> FormelValueVergleich7
		{
			get
			{
				return this.GetNullableDecimal(FormelValueVergleich7FieldID);
			}
			set
			{
				this[FormelValueVergleich7FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the FormelValueVergleich7 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the FormelValueVergleich7 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal FormelValueVergleich7Value
		{
			get
			{
				return this.GetDecimal(FormelValueVergleich7FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the FormelErrorMsgVergleich7 property.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the FormelErrorMsgVergleich7.</value>
		public string FormelErrorMsgVergleich7
		{
			get
			{
				return this.GetNullableString(FormelErrorMsgVergleich7FieldID);
			}
			set
			{
				this[FormelErrorMsgVergleich7FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the FormelErrorMsgVergleich7 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the FormelErrorMsgVergleich7 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string FormelErrorMsgVergleich7Value
		{
			get
			{
				return this.GetString(FormelErrorMsgVergleich7FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the ValuePeriode8 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the ValuePeriode8.</value>
		public Nullable<decimal> ValuePeriode8
		{
			get
			{
				return this.GetNullableDecimal(ValuePeriode8FieldID);
			}
			set
			{
				this[ValuePeriode8FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the ValuePeriode8 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the ValuePeriode8 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal ValuePeriode8Value
		{
			get
			{
				return this.GetDecimal(ValuePeriode8FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the ValueVergleich8 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the ValueVergleich8.</value>
		public Nullable<decimal> ValueVergleich8
		{
			get
			{
				return this.GetNullableDecimal(ValueVergleich8FieldID);
			}
			set
			{
				this[ValueVergleich8FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the ValueVergleich8 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the ValueVergleich8 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal ValueVergleich8Value
		{
			get
			{
				return this.GetDecimal(ValueVergleich8FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the ValueDavon8 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the ValueDavon8.</value>
		public Nullable<decimal> ValueDavon8
		{
			get
			{
				return this.GetNullableDecimal(ValueDavon8FieldID);
			}
			set
			{
				this[ValueDavon8FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the ValueDavon8 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the ValueDavon8 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal ValueDavon8Value
		{
			get
			{
				return this.GetDecimal(ValueDavon8FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the FormelValuePeriode8 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the FormelValuePeriode8.</value>
		public Nullable<decimal> FormelValuePeriode8
		{
			get
			{
				return this.GetNullableDecimal(FormelValuePeriode8FieldID);
			}
			set
			{
				this[FormelValuePeriode8FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the FormelValuePeriode8 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the FormelValuePeriode8 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal FormelValuePeriode8Value
		{
			get
			{
				return this.GetDecimal(FormelValuePeriode8FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the FormelErrorMsgPeriode8 property.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the FormelErrorMsgPeriode8.</value>
		public string FormelErrorMsgPeriode8
		{
			get
			{
				return this.GetNullableString(FormelErrorMsgPeriode8FieldID);
			}
			set
			{
				this[FormelErrorMsgPeriode8FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the FormelErrorMsgPeriode8 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the FormelErrorMsgPeriode8 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string FormelErrorMsgPeriode8Value
		{
			get
			{
				return this.GetString(FormelErrorMsgPeriode8FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the FormelValueVergleich8 property.
		/// </summary>
		/// <value>A <see cref="System.Nullable{Decimal}"/> containing the FormelValueVergleich8.</value>
		public Nullable<decimal> FormelValueVergleich8
		{
			get
			{
				return this.GetNullableDecimal(FormelValueVergleich8FieldID);
			}
			set
			{
				this[FormelValueVergleich8FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the FormelValueVergleich8 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.Decimal"/> containing the FormelValueVergleich8 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal FormelValueVergleich8Value
		{
			get
			{
				return this.GetDecimal(FormelValueVergleich8FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the FormelErrorMsgVergleich8 property.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the FormelErrorMsgVergleich8.</value>
		public string FormelErrorMsgVergleich8
		{
			get
			{
				return this.GetNullableString(FormelErrorMsgVergleich8FieldID);
			}
			set
			{
				this[FormelErrorMsgVergleich8FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the FormelErrorMsgVergleich8 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the FormelErrorMsgVergleich8 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string FormelErrorMsgVergleich8Value
		{
			get
			{
				return this.GetString(FormelErrorMsgVergleich8FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the DavonWert1 property.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the DavonWert1.</value>
		public string DavonWert1
		{
			get
			{
				// The DavonWert fields are strings, while the ValueDavon fields are nullable
				// decimals. They are separate fields with separate constants.
				return this.GetNullableString(DavonWert1FieldID);
			}
			set
			{
				this[DavonWert1FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the DavonWert1 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the DavonWert1 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string DavonWert1Value
		{
			get
			{
				return this.GetString(DavonWert1FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the DavonWert2 property.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the DavonWert2.</value>
		public string DavonWert2
		{
			get
			{
				return this.GetNullableString(DavonWert2FieldID);
			}
			set
			{
				this[DavonWert2FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the DavonWert2 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the DavonWert2 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string DavonWert2Value
		{
			get
			{
				return this.GetString(DavonWert2FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the DavonWert3 property.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the DavonWert3.</value>
		public string DavonWert3
		{
			get
			{
				return this.GetNullableString(DavonWert3FieldID);
			}
			set
			{
				this[DavonWert3FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the DavonWert3 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the DavonWert3 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string DavonWert3Value
		{
			get
			{
				return this.GetString(DavonWert3FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the DavonWert4 property.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the DavonWert4.</value>
		public string DavonWert4
		{
			get
			{
				return this.GetNullableString(DavonWert4FieldID);
			}
			set
			{
				this[DavonWert4FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the DavonWert4 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the DavonWert4 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string DavonWert4Value
		{
			get
			{
				return this.GetString(DavonWert4FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the DavonWert5 property.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the DavonWert5.</value>
		public string DavonWert5
		{
			get
			{
				return this.GetNullableString(DavonWert5FieldID);
			}
			set
			{
				this[DavonWert5FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the DavonWert5 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the DavonWert5 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string DavonWert5Value
		{
			get
			{
				return this.GetString(DavonWert5FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the DavonWert6 property.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the DavonWert6.</value>
		public string DavonWert6
		{
			get
			{
				return this.GetNullableString(DavonWert6FieldID);
			}
			set
			{
				this[DavonWert6FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the DavonWert6 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the DavonWert6 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string DavonWert6Value
		{
			get
			{
				return this.GetString(DavonWert6FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the DavonWert7 property.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the DavonWert7.</value>
		public string DavonWert7
		{
			get
			{
				return this.GetNullableString(DavonWert7FieldID);
			}
			set
			{
				this[DavonWert7FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the DavonWert7 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the DavonWert7 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string DavonWert7Value
		{
			get
			{
				return this.GetString(DavonWert7FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the DavonWert8 property.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the DavonWert8.</value>
		public string DavonWert8
		{
			get
			{
				return this.GetNullableString(DavonWert8FieldID);
			}
			set
			{
				this[DavonWert8FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the DavonWert8 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the DavonWert8 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string DavonWert8Value
		{
			get
			{
				return this.GetString(DavonWert8FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the KostenstellenText1 property.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the KostenstellenText1.</value>
		public string KostenstellenText1
		{
			get
			{
				// There are only four KostenstellenText fields plus one heading field, not eight
				// as with the period fields.
				return this.GetNullableString(KostenstellenText1FieldID);
			}
			set
			{
				this[KostenstellenText1FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the KostenstellenText1 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the KostenstellenText1 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string KostenstellenText1Value
		{
			get
			{
				return this.GetString(KostenstellenText1FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the KostenstellenText2 property.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the KostenstellenText2.</value>
		public string KostenstellenText2
		{
			get
			{
				return this.GetNullableString(KostenstellenText2FieldID);
			}
			set
			{
				this[KostenstellenText2FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the KostenstellenText2 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the KostenstellenText2 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string KostenstellenText2Value
		{
			get
			{
				return this.GetString(KostenstellenText2FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the KostenstellenText3 property.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the KostenstellenText3.</value>
		public string KostenstellenText3
		{
			get
			{
				return this.GetNullableString(KostenstellenText3FieldID);
			}
			set
			{
				this[KostenstellenText3FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the KostenstellenText3 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the KostenstellenText3 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string KostenstellenText3Value
		{
			get
			{
				return this.GetString(KostenstellenText3FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the KostenstellenText4 property.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the KostenstellenText4.</value>
		public string KostenstellenText4
		{
			get
			{
				return this.GetNullableString(KostenstellenText4FieldID);
			}
			set
			{
				this[KostenstellenText4FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the KostenstellenText4 value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the KostenstellenText4 of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string KostenstellenText4Value
		{
			get
			{
				return this.GetString(KostenstellenText4FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the KostenstelleUeberschrift property.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the KostenstelleUeberschrift.</value>
		public string KostenstelleUeberschrift
		{
			get
			{
				return this.GetNullableString(KostenstelleUeberschriftFieldID);
			}
			set
			{
				this[KostenstelleUeberschriftFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the KostenstelleUeberschrift value of the underlying data.
		/// </summary>
		/// <value>A <see cref="System.String"/> containing the KostenstelleUeberschrift of the underlying data.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string KostenstelleUeberschriftValue
		{
			get
			{
				return this.GetString(KostenstelleUeberschriftFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Timestamp property.
		/// </summary>
		/// <value>A <see cref="System.Byte[]"/> containing the Timestamp.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				// Timestamp is a byte array, and it is hidden from data binding and property
				// grids. It has no separate Value accessor.
				return this.GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}
		/// <summary>
		/// Gets a <see cref="System.Type"/> specifying the type of entity the EntityItem represents.
		/// </summary>
		/// <value>A <see cref="System.Type"/> specifying the type of entity the EntityItem represents.</value>
		public override Type EntityType
		{
			get
			{
				// This returns a fixed type, so a derived class would still report
				// TempBilanzKontenNachweisItem unless it overrides the property again.
				return typeof(TempBilanzKontenNachweisItem);
			}
		}
		#endregion

		#region Public Methods
		/// <summary>
		/// Creates a TempBilanzKontenNachweisItem object with the specified parameters.
		/// </summary>
		/// <remarks>The object returned is not persisted to the database.</remarks>
		/// <param name="adapter">An object implementing the <see cref="IEntityAdapter"/> interface.</param>
		/// <param name="connID">A <see cref="System.Int32"/> containing the ConnID.</param>
		/// <param name="positionID">A <see cref="System.Int16"/> containing the PositionID.</param>
		/// <param name="bericht">A <see cref="System.Int32"/> containing the Bericht.</param>
		/// <param name="saKto">A <see cref="System.String"/> containing the SaKto.</param>
		/// <param name="mandant">A <see cref="System.Int16"/> containing the Mandant.</param>
		/// <param name="formelID">A <see cref="System.Int16"/> containing the FormelID.</param>
		/// <returns>A TempBilanzKontenNachweisItem instance.</returns>
		public static TempBilanzKontenNachweisItem Create(IEntityAdapter adapter, int connID, short positionID, int bericht, string saKto, short mandant, short formelID)
		{
			// The adapter is attached so that later operations on the new item can use it. Items
			// built with the constructors carry no adapter.
			return new TempBilanzKontenNachweisItem(connID, positionID, bericht, saKto, mandant, formelID) { Adapter = adapter };
		}
		
		/// <summary>
		/// Retrieves a TempBilanzKontenNachweisItem object based on its primary key values.
		/// </summary>
		/// <param name="adapter">An object implementing <see cref="IEntityAdapter"/> that contains the connection to the data source.</param>
		/// <param name="connID">A <see cref="System.Int32"/> containing the ConnID of the TempBilanzKontenNachweis item to fetch.</param>
		/// <param name="positionID">A <see cref="System.Int16"/> containing the PositionID of the TempBilanzKontenNachweis item to fetch.</param>
		/// <param name="bericht">A <see cref="System.Int32"/> containing the Bericht of the TempBilanzKontenNachweis item to fetch.</param>
		/// <param name="saKto">A <see cref="System.String"/> containing the SaKto of the TempBilanzKontenNachweis item to fetch.</param>
		/// <param name="mandant">A <see cref="System.Int16"/> containing the Mandant of the TempBilanzKontenNachweis item to fetch.</param>
		/// <param name="formelID">A <see cref="System.Int16"/> containing the FormelID of the TempBilanzKontenNachweis item to fetch.</param>
		/// <returns>A TempBilanzKontenNachweisItem object of the specified criteria.</returns>
		public static TempBilanzKontenNachweisItem Fetch(IEntityAdapter adapter, int connID, short positionID, int bericht, string saKto, short mandant, short formelID)
		{
			// The shorter overload always passes false for uncommittedSnapshot. Callers that need
			// to see uncommitted rows must call the eight-argument overload.
			return Fetch(adapter, connID, positionID, bericht, saKto, mandant, formelID, false);
		}

		/// <summary>
		/// Retrieves a TempBilanzKontenNachweisItem object based on its primary key values.
		/// </summary>
		/// <param name="adapter">An object implementing <see cref="IEntityAdapter"/> that contains the connection to the data source.</param>
		/// <param name="connID">A <see cref="System.Int32"/> containing the ConnID of the TempBilanzKontenNachweis item to fetch.</param>
		/// <param name="positionID">A <see cref="System.Int16"/> containing the PositionID of the TempBilanzKontenNachweis item to fetch.</param>
		/// <param name="bericht">A <see cref="System.Int32"/> containing the Bericht of the TempBilanzKontenNachweis item to fetch.</param>
		/// <param name="saKto">A <see cref="System.String"/> containing the SaKto of the TempBilanzKontenNachweis item to fetch.</param>
		/// <param name="mandant">A <see cref="System.Int16"/> containing the Mandant of the TempBilanzKontenNachweis item to fetch.</param>
		/// <param name="formelID">A <see cref="System.Int16"/> containing the FormelID of the TempBilanzKontenNachweis item to fetch.</param>
  		/// <param name="uncommittedSnapshot">A <see cref="System.Boolean"/> value that specifies whether to return a value that has not been committed to the database.</param>
		/// <returns>A TempBilanzKontenNachweisItem object of the specified criteria.</returns>
		public static TempBilanzKontenNachweisItem Fetch(IEntityAdapter adapter, int connID, short positionID, int bericht, string saKto, short mandant, short formelID, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			// This must be set before the parameters are handed to the adapter, because the
			// adapter only sees this list.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// These six clause parameters are the same six fields that the key constructor and
			// Delete use. If a key field is added or removed, all three places have to change
			// together, or Fetch and Delete will address different rows.
			parameters.AddClauseParameter(ConnIDFieldID, connID);
			parameters.AddClauseParameter(PositionIDFieldID, positionID);
			parameters.AddClauseParameter(BerichtFieldID, bericht);
			parameters.AddClauseParameter(SaKtoFieldID, saKto);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(FormelIDFieldID, formelID);
			// This overload only builds the key clause. How the row is actually read is left to
			// the overload that takes a QueryParameterList.
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Retrieves a TempBilanzKontenNachweisItem object based on the specified parameters.
		/// </summary>
		/// <param name="adapter">An object implementing <see cref="IEntityAdapter"/> that contains the connection to the data source.</param>
		/// <param name="parameters">A <see cref="Renlarex.OfficeLine.Data.QueryParameterList"/> object containing the parameters used to fetch the TempBilanzKontenNachweisItem.</param>
		/// <returns>A TempBilanzKontenNachweisItem object of the specified criteria.</returns>
		public static TempBilanzKontenNachweisItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Results depend entirely on the given adapter. A null adapter fails here, before any
			// query is made.
			return adapter.Fetch<TempBilanzKontenNachweisItem>(parameters);
		}
		
		/// <summary>
		/// Deletes a TempBilanzKontenNachweisItem from the database.
		/// </summary>
		/// <param name="adapter">An object implementing <see cref="IEntityAdapter"/> that contains the connection to the data source.</param>
		/// <param name="connID">A <see cref="System.Int32"/> containing the ConnID of the TempBilanzKontenNachweis item to delete.</param>
		/// <param name="positionID">A <see cref="System.Int16"/> containing the PositionID of the TempBilanzKontenNachweis item to delete.</param>
		/// <param name="bericht">A <see cref="System.Int32"/> containing the Bericht of the TempBilanzKontenNachweis item to delete.</param>
		/// <param name="saKto">A <see cref="System.String"/> containing the SaKto of the TempBilanzKontenNachweis item to delete.</param>
		/// <param name="mandant">A <see cref="System.Int16"/> containing the Mandant of the TempBilanzKontenNachweis item to delete.</param>
		/// <param name="formelID">A <see cref="System.Int16"/> containing the FormelID of the TempBilanzKontenNachweis item to delete.</param>
		/// <returns>True if the item was successfully removed from the database; false if there was nothing to delete.</returns>
		public static bool Delete(IEntityAdapter adapter, int connID, short positionID, int bericht, string saKto, short mandant, short formelID)
		{
			// The entity is built from the six key values alone: no adapter, no Timestamp and no
			// other fields are set. Whatever TryDelete needs beyond the key has to come from the
			// adapter that is passed in.
			TempBilanzKontenNachweisItem entity = new TempBilanzKontenNachweisItem(connID, positionID, bericht, saKto, mandant, formelID);
			// The IsSucceeded result is passed straight back as the return value, so a failed or
			// empty delete shows up as false rather than as an exception from this method.
			return adapter.TryDelete(entity).IsSucceeded;
		}
		#endregion
		#region Overridden Methods
        /// <summary>
        /// This override does nothing, so no constrained data is pushed to any child entity from
        /// this item.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
		#endregion
    }
}
