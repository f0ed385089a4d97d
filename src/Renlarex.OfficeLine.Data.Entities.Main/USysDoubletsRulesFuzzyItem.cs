namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.ComponentModel;
	using Renlarex.OfficeLine.Data;

	/// <summary>
	/// Diese Klasse repräsentiert eine Datenzeile aus 
	/// der Tabelle "USysDoubletsRulesFuzzy".
	/// </summary>
	[Serializable()]
	public class USysDoubletsRulesFuzzyItem : EntityItem
	{
		/// <summary>
		/// These names must match the column names, because every accessor and query clause in this
		/// class looks fields up by these strings.
		/// </summary>
		public const string FuzzyRuleFieldID           = "FuzzyRule";
		public const string DoubletRule_FromFieldID    = "DoubletRule_From";
		public const string DoubletRule_ToFieldID      = "DoubletRule_To";
		public const string NameFieldID                = "Name";
		public const string StrasseFieldID             = "Strasse";
		public const string AnsprechpartnerFieldID     = "Ansprechpartner";
		public const string OrtFieldID                 = "Ort";
		public const string TimestampFieldID           = "Timestamp";

		public             USysDoubletsRulesFuzzyItem()
		{
		}

		/// <summary>
		/// Sets only the key. Every other field stays unset until it is assigned or the row is
		/// fetched.
		/// </summary>
		public             USysDoubletsRulesFuzzyItem(System.Int16 fuzzyRule)
		{
			this.FuzzyRule           = fuzzyRule;
		}
		
		/// <summary>
		/// Takes its field values from source through Clone rather than sharing that instance.
		/// </summary>
		public             USysDoubletsRulesFuzzyItem(USysDoubletsRulesFuzzyItem source)
		{
			Clone(source);
		}

		///									<summary>
		/// 										Gibt den Primärschlüssel FuzzyRule zurück
		///										bzw. legt diesen fest.
		///									</summary>
		public System.Int16 FuzzyRule
		{
			get { return GetInt16(FuzzyRuleFieldID); }
			set { base[FuzzyRuleFieldID] = value; }
		}
		///	<summary>
		/// 	Gibt den Wert des Feldes DoubletRule_From zurück
		///		bzw. legt diesen fest.
		///	</summary>
		public System.Nullable<System.Int16> DoubletRule_From
		{
			get { return GetNullableInt16(DoubletRule_FromFieldID); }
			set { base[DoubletRule_FromFieldID] = value; }
		}

		///	<summary>
		/// 	Gibt den effektiv gespeicherten Wert des Feldes DoubletRule_From zurück.
		///	</summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.Int16 DoubletRule_FromValue
		{
			get { return GetInt16(DoubletRule_FromFieldID); }
		}

		///	<summary>
		/// 	Gibt den Wert des Feldes DoubletRule_To zurück
		///		bzw. legt diesen fest.
		///	</summary>
		public System.Nullable<System.Int16> DoubletRule_To
		{
			get { return GetNullableInt16(DoubletRule_ToFieldID); }
			set { base[DoubletRule_ToFieldID] = value; }
		}

		///	<summary>
		/// 	Gibt den effektiv gespeicherten Wert des Feldes DoubletRule_To zurück.
		///	</summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.Int16 DoubletRule_ToValue
		{
			get { return GetInt16(DoubletRule_ToFieldID); }
		}

		///	<summary>
		/// 	Gibt den Wert des Feldes Name zurück
		///		bzw. legt diesen fest.
		///	</summary>
		public System.Nullable<System.Int16> Name
		{
			get { return GetNullableInt16(NameFieldID); }
			set { base[NameFieldID] = value; }
		}

		///	<summary>
		/// 	Gibt den effektiv gespeicherten Wert des Feldes Name zurück.
		///	</summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.Int16 NameValue
		{
			get { return GetInt16(NameFieldID); }
		}

		///	<summary>
		/// 	Gibt den Wert des Feldes Strasse zurück
		///		bzw. legt diesen fest.
		///	</summary>
		public System.Nullable<System.Int16> Strasse
		{
			get { return GetNullableInt16(StrasseFieldID); }
			set { base[StrasseFieldID] = value; }
		}

		///	<summary>
		/// 	Gibt den effektiv gespeicherten Wert des Feldes Strasse zurück.
		///	</summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.Int16 StrasseValue
		{
			get { return GetInt16(StrasseFieldID); }
		}

		///	<summary>
		/// 	Gibt den Wert des Feldes Ansprechpartner zurück
		///		bzw. legt diesen fest.
		///	</summary>
		public System.Nullable<System.Int16> Ansprechpartner
		{
			get { return GetNullableInt16(AnsprechpartnerFieldID); }
			set { base[AnsprechpartnerFieldID] = value; }
		}

		///	<summary>
		/// 	Gibt den effektiv gespeicherten Wert des Feldes Ansprechpartner zurück.
		///	</summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.Int16 AnsprechpartnerValue
		{
			get { return GetInt16(AnsprechpartnerFieldID); }
		}

		///	<summary>
		/// 	Gibt den Wert des Feldes Ort zurück
		///		bzw. legt diesen fest.
		///	</summary>
		public System.Nullable<System.Int16> Ort
		{
			get { return GetNullableInt16(OrtFieldID); }
			set { base[OrtFieldID] = value; }
		}

		///	<summary>
		/// 	Gibt den effektiv gespeicherten Wert des Feldes Ort zurück.
		///	</summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.Int16 OrtValue
		{
			get { return GetInt16(OrtFieldID); }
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
				return typeof(USysDoubletsRulesFuzzyItem);
			}
		}
		
		/// <summary>
		/// Only builds the item and attaches the adapter. Nothing is written until the adapter
		/// stores the item.
		/// </summary>
		public static USysDoubletsRulesFuzzyItem Create(IEntityAdapter adapter, System.Int16 fuzzyRule)
		{
			var item = new USysDoubletsRulesFuzzyItem(fuzzyRule);
			item.Adapter = adapter;

			return item;
		}

		/// <summary>
		/// Reads committed data only, because uncommittedSnapshot defaults to false.
		/// </summary>
		public static USysDoubletsRulesFuzzyItem Fetch(IEntityAdapter adapter, System.Int16 fuzzyRule)
		{
			return Fetch(adapter, fuzzyRule, false);
		}
		
		public static USysDoubletsRulesFuzzyItem Fetch(IEntityAdapter adapter, System.Int16 fuzzyRule, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot	= uncommittedSnapshot;
			// Filters on the primary key alone, so this call matches at most one row.
			parameters.AddClauseParameter(USysDoubletsRulesFuzzyItem.FuzzyRuleFieldID, fuzzyRule);
			
			return Fetch(adapter, parameters);
		}
		
		public static USysDoubletsRulesFuzzyItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysDoubletsRulesFuzzyItem>(parameters);
		}

		/// <summary>
		/// Builds a throwaway item that carries only the key and passes it to TryDelete. The result
		/// reports success as a bool instead of returning the item.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, System.Int16 fuzzyRule)
		{
			USysDoubletsRulesFuzzyItem item = new USysDoubletsRulesFuzzyItem(fuzzyRule);
			return adapter.TryDelete(item).IsSucceeded;
		}
		
		/// <summary>
		/// Left empty on purpose, because this table has no dependent child data to keep in step.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}

	/// <summary>
	/// Diese Klasse repräsentiert die Datenzeilen aus 
	/// der Tabelle "USysDoubletsRulesFuzzy".
	/// </summary>
	[Serializable()]
	public class USysDoubletsRulesFuzzySet : EntitySet<USysDoubletsRulesFuzzyItem>
	{
		public             USysDoubletsRulesFuzzySet()
		{
		}

		public override Type EntityType
		{
			get 
			{
				return typeof(USysDoubletsRulesFuzzyItem);
			}
		}
		
		public static USysDoubletsRulesFuzzySet Fetch(IEntityAdapter adapter)
		{
			return Fetch(adapter, false);
		}

		public static USysDoubletsRulesFuzzySet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			return Fetch(adapter, parameters);
		}

		public static USysDoubletsRulesFuzzySet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysDoubletsRulesFuzzySet>(parameters);
		}

		/// <summary>
		/// Searches only the rows already loaded into this set. The literal "FuzzyRule" must stay
		/// equal to FuzzyRuleFieldID.
		/// </summary>
		public USysDoubletsRulesFuzzyItem FindItem(System.Int16 fuzzyRule)
		{
			return FindFirst("FuzzyRule", fuzzyRule);
		}
	}


}
