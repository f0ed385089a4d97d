namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.ComponentModel;
	using Renlarex.OfficeLine.Data;

	/// <summary>
	/// Diese Klasse repräsentiert eine Datenzeile aus 
	/// der Tabelle "USysDoubletsRules".
	/// </summary>
	[Serializable()]
	public class USysDoubletsRulesItem : EntityItem
	{
		/// <summary>
		/// These names must match the column names, because every accessor and the key clause look
		/// fields up by these strings.
		/// </summary>
		public const string DoubletRuleFieldID        = "DoubletRule";
		public const string PLZFieldID                = "PLZ";
		public const string VorwahlFieldID            = "Vorwahl";
		public const string HausnummerFieldID         = "Hausnummer";
		public const string NameFieldID               = "Name";
		public const string OrtFieldID                = "Ort";
		public const string StrasseFieldID            = "Strasse";
		public const string AnsprechpartnerFieldID    = "Ansprechpartner";
		public const string TimestampFieldID          = "Timestamp";

		public             USysDoubletsRulesItem()
		{
		}

		/// <summary>
		/// Sets only the key. The Int16 rule fields stay unset until they are assigned or the row
		/// is fetched.
		/// </summary>
		public             USysDoubletsRulesItem(System.Int16 doubletRule)
		{
			this.DoubletRule         = doubletRule;
		}
		
		public             USysDoubletsRulesItem(USysDoubletsRulesItem source)
		{
			Clone(source);
		}

		///									<summary>
		/// 										Gibt den Primärschlüssel DoubletRule zurück
		///										bzw. legt diesen fest.
		///									</summary>
		public System.Int16 DoubletRule
		{
			get { return GetInt16(DoubletRuleFieldID); }
			set { base[DoubletRuleFieldID] = value; }
		}
		///	<summary>
		/// 	Gibt den Wert des Feldes PLZ zurück
		///		bzw. legt diesen fest.
		///	</summary>
		public System.Int16 PLZ
		{
			get { return GetInt16(PLZFieldID); }
			set { base[PLZFieldID] = value; }
		}

		///	<summary>
		/// 	Gibt den Wert des Feldes Vorwahl zurück
		///		bzw. legt diesen fest.
		///	</summary>
		public System.Int16 Vorwahl
		{
			get { return GetInt16(VorwahlFieldID); }
			set { base[VorwahlFieldID] = value; }
		}

		///	<summary>
		/// 	Gibt den Wert des Feldes Hausnummer zurück
		///		bzw. legt diesen fest.
		///	</summary>
		public System.Int16 Hausnummer
		{
			get { return GetInt16(HausnummerFieldID); }
			set { base[HausnummerFieldID] = value; }
		}

		///	<summary>
		/// 	Gibt den Wert des Feldes Name zurück
		///		bzw. legt diesen fest.
		///	</summary>
		public System.Int16 Name
		{
			get { return GetInt16(NameFieldID); }
			set { base[NameFieldID] = value; }
		}

		///	<summary>
		/// 	Gibt den Wert des Feldes Ort zurück
		///		bzw. legt diesen fest.
		///	</summary>
		public System.Int16 Ort
		{
			get { return GetInt16(OrtFieldID); }
			set { base[OrtFieldID] = value; }
		}

		///	<summary>
		/// 	Gibt den Wert des Feldes Strasse zurück
		///		bzw. legt diesen fest.
		///	</summary>
		public System.Int16 Strasse
		{
			get { return GetInt16(StrasseFieldID); }
			set { base[StrasseFieldID] = value; }
		}

		///	<summary>
		/// 	Gibt den Wert des Feldes Ansprechpartner zurück
		///		bzw. legt diesen fest.
		///	</summary>
		public System.Int16 Ansprechpartner
		{
			get { return GetInt16(AnsprechpartnerFieldID); }
			set { base[AnsprechpartnerFieldID] = value; }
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
				return typeof(USysDoubletsRulesItem);
			}
		}
		
		/// <summary>
		/// Only builds the item and attaches the adapter. Nothing is stored at this point.
		/// </summary>
		public static USysDoubletsRulesItem Create(IEntityAdapter adapter, System.Int16 doubletRule)
		{
			var item = new USysDoubletsRulesItem(doubletRule);
			item.Adapter = adapter;

			return item;
		}

		public static USysDoubletsRulesItem Fetch(IEntityAdapter adapter, System.Int16 doubletRule)
		{
			return Fetch(adapter, doubletRule, false);
		}
		
		public static USysDoubletsRulesItem Fetch(IEntityAdapter adapter, System.Int16 doubletRule, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot	= uncommittedSnapshot;
			// Filters on the primary key alone, so this call matches at most one row.
			parameters.AddClauseParameter(USysDoubletsRulesItem.DoubletRuleFieldID, doubletRule);
			
			return Fetch(adapter, parameters);
		}
		
		public static USysDoubletsRulesItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysDoubletsRulesItem>(parameters);
		}

		/// <summary>
		/// Deletes by key only. The transient item carries no other fields, and the outcome comes
		/// back as a bool.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, System.Int16 doubletRule)
		{
			USysDoubletsRulesItem item = new USysDoubletsRulesItem(doubletRule);
			return adapter.TryDelete(item).IsSucceeded;
		}
		
		/// <summary>
		/// Left empty, because there is no dependent child data to update.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}

	/// <summary>
	/// Diese Klasse repräsentiert die Datenzeilen aus 
	/// der Tabelle "USysDoubletsRules".
	/// </summary>
	[Serializable()]
	public class USysDoubletsRulesSet : EntitySet<USysDoubletsRulesItem>
	{
		public             USysDoubletsRulesSet()
		{
		}

		public override Type EntityType
		{
			get 
			{
				return typeof(USysDoubletsRulesItem);
			}
		}
		
		public static USysDoubletsRulesSet Fetch(IEntityAdapter adapter)
		{
			return Fetch(adapter, false);
		}

		public static USysDoubletsRulesSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			return Fetch(adapter, parameters);
		}

		public static USysDoubletsRulesSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysDoubletsRulesSet>(parameters);
		}

		/// <summary>
		/// Searches only the rows already loaded into this set. The literal "DoubletRule" must stay
		/// equal to DoubletRuleFieldID.
		/// </summary>
		public USysDoubletsRulesItem FindItem(System.Int16 doubletRule)
		{
			return FindFirst("DoubletRule", doubletRule);
		}
	}


}
