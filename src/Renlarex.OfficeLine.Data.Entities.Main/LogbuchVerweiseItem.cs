/*
 * Holds one cross-reference of a log entry: the logged table and record, the table and record they
 * point to, a description and a change flag, all kept as named fields in the `EntityItem` base.
 * Nullable fields have hidden `...Value` twins read through the non-nullable getters. `Aenderung`
 * is a `bool` in code but a `short` in storage. Unlike `LogbuchItem`, the copy constructor keeps
 * every cloned field, including any identifying one.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class LogbuchVerweiseItem : EntityItem
	{    
		public const string TabelleFieldID = "Tabelle";
		public const string DatensatzFieldID = "Datensatz";
		public const string MandantFieldID = "Mandant";
		public const string TabellenverweisFieldID = "Tabellenverweis";
		public const string DatensatzverweisFieldID = "Datensatzverweis";
		public const string BeschreibungFieldID = "Beschreibung";
		public const string AenderungFieldID = "Aenderung";
		public const string TimestampFieldID = "Timestamp";

		#region Constructors

		public LogbuchVerweiseItem()
			: base()
		{    
		}

		/// <summary>
		/// Copies every field from the source and resets none of them, so the copy matches the
		/// source field for field.
		/// </summary>
		public LogbuchVerweiseItem(LogbuchVerweiseItem source)
		{
			base.Clone(source);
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
		/// Referenzierte Tabelle zu 'Datensätzverweis'.
		/// </summary>
		public string Tabellenverweis
		{
			get { return GetNullableString(TabellenverweisFieldID); }
			set { this[TabellenverweisFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public string TabellenverweisValue
		{
			get { return GetString(TabellenverweisFieldID); }
		}

		/// <summary>
		/// Datensatzwert in 'Tabellenverweis', z.B. ausführende Tätigkeit in
		///  Tabelle 'Taetigkeiten' hat Eintägikeit-Nr. 4353
		///  und in 'Lohnbuchungen' wird PersNr + Lohnart + Datum + Eintägikeit-Nr. referenziert.
		/// </summary>
		public string Datensatzverweis
		{
			get { return GetNullableString(DatensatzverweisFieldID); }
			set { this[DatensatzverweisFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public string DatensatzverweisValue
		{
			get { return GetString(DatensatzverweisFieldID); }
		}

		public string Beschreibung
		{
			get { return GetNullableString(BeschreibungFieldID); }
			set { this[BeschreibungFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public string BeschreibungValue
		{
			get { return GetString(BeschreibungFieldID); }
		}

		/// <summary>
		/// Stored as a `short`: the getter converts it through `Convert.ToBoolean`, so any nonzero
		/// value reads as true. The setter writes -1 for true and 0 for false. For example, a
		/// stored 1 reads as true, but writing true back stores -1.
		/// </summary>
		public bool Aenderung
		{
			get { return Convert.ToBoolean(GetInt16(AenderungFieldID)); }
			set { if (value) this[AenderungFieldID] = (short)-1; else this[AenderungFieldID] = (short)0; }
		}

		/// <summary>
		/// Datenabgleich.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion

		#region IEntityItem Members

		public override Type EntityType
		{
			get { return typeof(LogbuchVerweiseItem); }
		}

		/// <summary>
		/// Überladene CreateItem Methode.
		/// </summary>
		/// Dieser Code wurde generiert. Änderungen können zu einer falschen Funktionsweise führen.
		public static LogbuchVerweiseItem Create(IEntityAdapter adapter)
		{
			// Sets only `Adapter`; there are no key fields to fill at creation.
			return new LogbuchVerweiseItem {Adapter = adapter};
		}

		#endregion
    
		#region EntityItem Members

		/// <summary>
		/// Empty override: no child data is updated from this entity.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
        
		#endregion
	}
}
