/*
 * Holds one log entry (table, record key, client, area, action, user, date) as named field values
 * kept by the `EntityItem` base class and read and written through its typed getters and string
 * indexer. Each nullable property has a hidden `...Value` twin that reads the same field through
 * the non-nullable getter, for code that wants a plain value instead of a nullable one. New
 * instances come from the parameterless constructor, from `Create`, which also attaches an
 * adapter, or from the copy constructor. The item is then loaded, saved or listed through
 * `LogbuchSet` and the adapter.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class LogbuchItem : EntityItem
	{    
		/// <summary>
		/// Each constant is the field key used by the base indexer and getters, so a property and
		/// any query on the same field must use the same string.
		/// </summary>
		public const string TabelleFieldID = "Tabelle";
		public const string DatensatzFieldID = "Datensatz";
		public const string MandantFieldID = "Mandant";
		public const string BereichFieldID = "Bereich";
		public const string BereichIDFieldID = "BereichID";
		public const string AktionFieldID = "Aktion";
		public const string BenutzerFieldID = "Benutzer";
		public const string DatumFieldID = "Datum";
		public const string IDFieldID = "ID";
		public const string TimestampFieldID = "Timestamp";

		#region Constructors

		public LogbuchItem()
			: base()
		{    
		}

		/// <summary>
		/// The copy takes every field from the source through the base `Clone`, then sets `ID` to 0
		/// so the copy does not share the source's `ID` value.
		/// </summary>
		public LogbuchItem(LogbuchItem source)
		{
			base.Clone(source);
			ID = 0;
		}

		#endregion

		#region EntityItem Members

		/// <summary>
		/// Übersetzungstabelle.
		/// </summary>
		public string Tabelle
		{
			get { return GetNullableString(TabelleFieldID); }
			set { this[TabelleFieldID] = value; }
		}

		/// <summary>
		/// Reads the same field as `Tabelle` through `GetString` instead of `GetNullableString`,
		/// and is kept out of data binding and property grids so bound views show only the nullable
		/// property.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public string TabelleValue
		{
			get { return GetString(TabelleFieldID); }
		}

		/// <summary>
		/// Schlüsselwert in ^irgendeiner^ referenzierten Tabelle.
		/// </summary>
		public string Datensatz
		{
			get { return GetNullableString(DatensatzFieldID); }
			set { this[DatensatzFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public string DatensatzValue
		{
			get { return GetString(DatensatzFieldID); }
		}

		/// <summary>
		/// The client number is nullable here and is not part of any key, unlike the key tables
		/// below where `Mandant` is a required `short`.
		/// </summary>
		public short? Mandant
		{
			get { return GetNullableInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public short MandantValue
		{
			get { return GetInt16(MandantFieldID); }
		}

		/// <summary>
		/// Übersetzung des betroffenen Bereichs.
		/// </summary>
		public string Bereich
		{
			get { return GetNullableString(BereichFieldID); }
			set { this[BereichFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public string BereichValue
		{
			get { return GetString(BereichFieldID); }
		}

		/// <summary>
		/// BereichsID, siehe z.B. STREF.
		/// </summary>
		public int? BereichID
		{
			get { return GetNullableInt32(BereichIDFieldID); }
			set { this[BereichIDFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public int BereichIDValue
		{
			get { return GetInt32(BereichIDFieldID); }
		}

		/// <summary>
		/// Mögliche Aktionen sind Insert, Update, Del und Arch.
		/// </summary>
		public short? Aktion
		{
			get { return GetNullableInt16(AktionFieldID); }
			set { this[AktionFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public short AktionValue
		{
			get { return GetInt16(AktionFieldID); }
		}

		/// <summary>
		/// Besitzer des Datensatzes 'wUser'.
		/// </summary>
		public string Benutzer
		{
			get { return GetNullableString(BenutzerFieldID); }
			set { this[BenutzerFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public string BenutzerValue
		{
			get { return GetString(BenutzerFieldID); }
		}

		public DateTime? Datum
		{
			get { return GetNullableDateTime(DatumFieldID); }
			set { this[DatumFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public DateTime DatumValue
		{
			get { return GetDateTime(DatumFieldID); }
		}

		/// <summary>
		/// `ID` is the one field the copy constructor overwrites, with 0.
		/// </summary>
		public int? ID
		{
			get { return GetNullableInt32(IDFieldID); }
			set { this[IDFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public int IDValue
		{
			get { return GetInt32(IDFieldID); }
		}

		/// <summary>
		/// Datenabgleich.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			// The row version is handled as a raw byte array with no `Value` twin and stays hidden
			// from binding.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion

		#region IEntityItem Members

		/// <summary>
		/// Returns the concrete type so base-class code can tell which entity it holds.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(LogbuchItem); }
		}

		/// <summary>
		/// Überladene CreateItem Methode.
		/// </summary>
		/// Dieser Code wurde generiert. Änderungen können zu einer falschen Funktionsweise führen.
		public static LogbuchItem Create(IEntityAdapter adapter)
		{
			// Builds an empty item and assigns `Adapter` in the initializer; no fields are set, so
			// every value must be filled in before saving.
			return new LogbuchItem {Adapter = adapter};
		}

		#endregion
    
		#region EntityItem Members

		/// <summary>
		/// Empty override: this entity passes no data down to child entities.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
        
		#endregion
	}
}
