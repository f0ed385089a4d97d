namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.ComponentModel;
	using Renlarex.OfficeLine.Data;

	/// <summary>
	/// Diese Klasse repräsentiert eine Datenzeile aus 
	/// der Tabelle "USysPrinters".
	/// </summary>
	[Serializable()]
	public class USysPrintersItem : EntityItem
	{
		public const string BerichtFieldID             = "Bericht";
		public const string MandantFieldID             = "Mandant";
		public const string UserNameFieldID            = "UserName";
		public const string ComputerNameFieldID        = "ComputerName";
		public const string DruckerFieldID             = "Drucker";
		public const string Drucker2FieldID            = "Drucker2";
		public const string Drucker3FieldID            = "Drucker3";
		public const string Papierschacht1FieldID      = "Papierschacht1";
		public const string Papierschacht2FieldID      = "Papierschacht2";
		public const string Papierschacht3FieldID      = "Papierschacht3";
		public const string RandLinksFieldID           = "RandLinks";
		public const string RandRechtsFieldID          = "RandRechts";
		public const string RandObenFieldID            = "RandOben";
		public const string RandUntenFieldID           = "RandUnten";
		public const string KopienFieldID              = "Kopien";
		public const string TimestampFieldID           = "Timestamp";

		public             USysPrintersItem()
		{
		}

		/// <summary>
		/// The key is made of four parts: the report, the Mandant, the user name and the computer
		/// name. Settings are therefore stored per combination of these four, and two computers
		/// used by the same user keep separate rows.
		/// </summary>
		public             USysPrintersItem(System.String bericht, System.Int16 mandant, System.String userName, System.String computerName)
		{
			this.Bericht             = bericht;
			this.Mandant             = mandant;
			this.UserName            = userName;
			this.ComputerName        = computerName;
		}
		
		public             USysPrintersItem(USysPrintersItem source)
		{
			Clone(source);
		}

		///									<summary>
		/// 										Gibt den Primärschlüssel Bericht zurück
		///										bzw. legt diesen fest.
		///									</summary>
		public System.String Bericht
		{
			get { return GetString(BerichtFieldID); }
			set { base[BerichtFieldID] = value; }
		}
		///									<summary>
		/// 										Gibt den Primärschlüssel Mandant zurück
		///										bzw. legt diesen fest.
		///									</summary>
		public System.Int16 Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { base[MandantFieldID] = value; }
		}
		///									<summary>
		/// 										Gibt den Primärschlüssel UserName zurück
		///										bzw. legt diesen fest.
		///									</summary>
		public System.String UserName
		{
			get { return GetString(UserNameFieldID); }
			set { base[UserNameFieldID] = value; }
		}
		///									<summary>
		/// 										Gibt den Primärschlüssel ComputerName zurück
		///										bzw. legt diesen fest.
		///									</summary>
		public System.String ComputerName
		{
			get { return GetString(ComputerNameFieldID); }
			set { base[ComputerNameFieldID] = value; }
		}
		///	<summary>
		/// 	Gibt den Wert des Feldes Drucker zurück
		///		bzw. legt diesen fest.
		///	</summary>
		public System.String Drucker
		{
			get { return GetNullableString(DruckerFieldID); }
			set { base[DruckerFieldID] = value; }
		}

		///	<summary>
		/// 	Gibt den effektiv gespeicherten Wert des Feldes Drucker zurück.
		///	</summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.String DruckerValue
		{
			get { return GetString(DruckerFieldID); }
		}

		///	<summary>
		/// 	Gibt den Wert des Feldes Drucker2 zurück
		///		bzw. legt diesen fest.
		///	</summary>
		public System.String Drucker2
		{
			get { return GetNullableString(Drucker2FieldID); }
			set { base[Drucker2FieldID] = value; }
		}

		///	<summary>
		/// 	Gibt den effektiv gespeicherten Wert des Feldes Drucker2 zurück.
		///	</summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.String Drucker2Value
		{
			get { return GetString(Drucker2FieldID); }
		}

		///	<summary>
		/// 	Gibt den Wert des Feldes Drucker3 zurück
		///		bzw. legt diesen fest.
		///	</summary>
		public System.String Drucker3
		{
			get { return GetNullableString(Drucker3FieldID); }
			set { base[Drucker3FieldID] = value; }
		}

		///	<summary>
		/// 	Gibt den effektiv gespeicherten Wert des Feldes Drucker3 zurück.
		///	</summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.String Drucker3Value
		{
			get { return GetString(Drucker3FieldID); }
		}

		///	<summary>
		/// 	Gibt den Wert des Feldes Papierschacht1 zurück
		///		bzw. legt diesen fest.
		///	</summary>
		public System.String Papierschacht1
		{
			get { return GetNullableString(Papierschacht1FieldID); }
			set { base[Papierschacht1FieldID] = value; }
		}

		///	<summary>
		/// 	Gibt den effektiv gespeicherten Wert des Feldes Papierschacht1 zurück.
		///	</summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.String Papierschacht1Value
		{
			get { return GetString(Papierschacht1FieldID); }
		}

		///	<summary>
		/// 	Gibt den Wert des Feldes Papierschacht2 zurück
		///		bzw. legt diesen fest.
		///	</summary>
		public System.String Papierschacht2
		{
			get { return GetNullableString(Papierschacht2FieldID); }
			set { base[Papierschacht2FieldID] = value; }
		}

		///	<summary>
		/// 	Gibt den effektiv gespeicherten Wert des Feldes Papierschacht2 zurück.
		///	</summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.String Papierschacht2Value
		{
			get { return GetString(Papierschacht2FieldID); }
		}

		///	<summary>
		/// 	Gibt den Wert des Feldes Papierschacht3 zurück
		///		bzw. legt diesen fest.
		///	</summary>
		public System.String Papierschacht3
		{
			get { return GetNullableString(Papierschacht3FieldID); }
			set { base[Papierschacht3FieldID] = value; }
		}

		///	<summary>
		/// 	Gibt den effektiv gespeicherten Wert des Feldes Papierschacht3 zurück.
		///	</summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.String Papierschacht3Value
		{
			get { return GetString(Papierschacht3FieldID); }
		}

		///	<summary>
		/// 	Gibt den Wert des Feldes RandLinks zurück
		///		bzw. legt diesen fest.
		///	</summary>
		public System.Nullable<System.Decimal> RandLinks
		{
			get { return GetNullableDecimal(RandLinksFieldID); }
			set { base[RandLinksFieldID] = value; }
		}

		///	<summary>
		/// 	Gibt den effektiv gespeicherten Wert des Feldes RandLinks zurück.
		///	</summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.Decimal RandLinksValue
		{
			get { return GetDecimal(RandLinksFieldID); }
		}

		///	<summary>
		/// 	Gibt den Wert des Feldes RandRechts zurück
		///		bzw. legt diesen fest.
		///	</summary>
		public System.Nullable<System.Decimal> RandRechts
		{
			get { return GetNullableDecimal(RandRechtsFieldID); }
			set { base[RandRechtsFieldID] = value; }
		}

		///	<summary>
		/// 	Gibt den effektiv gespeicherten Wert des Feldes RandRechts zurück.
		///	</summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.Decimal RandRechtsValue
		{
			get { return GetDecimal(RandRechtsFieldID); }
		}

		///	<summary>
		/// 	Gibt den Wert des Feldes RandOben zurück
		///		bzw. legt diesen fest.
		///	</summary>
		public System.Nullable<System.Decimal> RandOben
		{
			get { return GetNullableDecimal(RandObenFieldID); }
			set { base[RandObenFieldID] = value; }
		}

		///	<summary>
		/// 	Gibt den effektiv gespeicherten Wert des Feldes RandOben zurück.
		///	</summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.Decimal RandObenValue
		{
			get { return GetDecimal(RandObenFieldID); }
		}

		///	<summary>
		/// 	Gibt den Wert des Feldes RandUnten zurück
		///		bzw. legt diesen fest.
		///	</summary>
		public System.Nullable<System.Decimal> RandUnten
		{
			get { return GetNullableDecimal(RandUntenFieldID); }
			set { base[RandUntenFieldID] = value; }
		}

		///	<summary>
		/// 	Gibt den effektiv gespeicherten Wert des Feldes RandUnten zurück.
		///	</summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.Decimal RandUntenValue
		{
			get { return GetDecimal(RandUntenFieldID); }
		}

		///	<summary>
		/// 	Gibt den Wert des Feldes Kopien zurück
		///		bzw. legt diesen fest.
		///	</summary>
		public System.Int16 Kopien
		{
			get { return GetInt16(KopienFieldID); }
			set { base[KopienFieldID] = value; }
		}

		///	<summary>
		/// 	Gibt den Wert des Feldes Timestamp zurück
		///		bzw. legt diesen fest.
		///	</summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.Byte[] Timestamp
		{
			get { return GetBytes(TimestampFieldID); }
			set { base[TimestampFieldID] = value; }
		}

		/// <summary>
		///		Gibt den Typ der Entität zurück.
		/// </summary>
		public override System.Type EntityType
		{
			get 
			{
				return typeof(USysPrintersItem);
			}
		}
		
		/// <summary>
		/// Only builds the item with its four key values and attaches the adapter. The printer,
		/// tray and margin fields stay unset.
		/// </summary>
		public static USysPrintersItem Create(IEntityAdapter adapter, System.String bericht, System.Int16 mandant, System.String userName, System.String computerName)
		{
			var item = new USysPrintersItem(bericht, mandant, userName, computerName);
			item.Adapter = adapter;

			return item;
		}

		public static USysPrintersItem Fetch(IEntityAdapter adapter, System.String bericht, System.Int16 mandant, System.String userName, System.String computerName)
		{
			return Fetch(adapter, bericht, mandant, userName, computerName, false);
		}
		
		/// <summary>
		/// Adds one equality clause for each key part, so this call matches at most one row for the
		/// combination of report, Mandant, user and computer.
		/// </summary>
		public static USysPrintersItem Fetch(IEntityAdapter adapter, System.String bericht, System.Int16 mandant, System.String userName, System.String computerName, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot	= uncommittedSnapshot;
			parameters.AddClauseParameter(USysPrintersItem.BerichtFieldID, bericht);
			parameters.AddClauseParameter(USysPrintersItem.MandantFieldID, mandant);
			parameters.AddClauseParameter(USysPrintersItem.UserNameFieldID, userName);
			parameters.AddClauseParameter(USysPrintersItem.ComputerNameFieldID, computerName);
			
			return Fetch(adapter, parameters);
		}
		
		public static USysPrintersItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysPrintersItem>(parameters);
		}

		/// <summary>
		/// Builds a transient item from the four key values and deletes by that key. The outcome is
		/// returned as a bool.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, System.String bericht, System.Int16 mandant, System.String userName, System.String computerName)
		{
			USysPrintersItem item = new USysPrintersItem(bericht, mandant, userName, computerName);
			return adapter.TryDelete(item).IsSucceeded;
		}
		
		/// <summary>
		/// Left empty, because there is no dependent child data to update.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}

}
