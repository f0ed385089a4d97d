namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.ComponentModel;
	using Renlarex.OfficeLine.Data;

	/// <summary>
	/// Diese Klasse repräsentiert eine Datenzeile aus 
	/// der Tabelle "USysFunctionHistory".
	/// </summary>
	[Serializable()]
	public class USysFunctionHistoryItem : EntityItem
	{
		public const string IDFieldID           = "ID";
		public const string UserNameFieldID     = "UserName";
		public const string MandantFieldID      = "Mandant";
		public const string AppFieldID          = "App";
		public const string OriginFieldID       = "Origin";
		public const string CaptionFieldID      = "Caption";
		public const string ExpressionFieldID   = "Expression";
		public const string DetailsFieldID      = "Details";
		public const string TimestampFieldID    = "Timestamp";

		/// <summary>
		/// There is no constructor that takes a key, because ID is the only key and no code here
		/// assigns it when an item is created.
		/// </summary>
		public             USysFunctionHistoryItem()
		{
		}

		public             USysFunctionHistoryItem(USysFunctionHistoryItem source)
		{
			Clone(source);
		}

		///									<summary>
		/// 										Gibt den Primärschlüssel ID zurück
		///										bzw. legt diesen fest.
		///									</summary>
		public System.Int32 ID
		{
			get { return GetInt32(IDFieldID); }
			set { base[IDFieldID] = value; }
		}
		///	<summary>
		/// 	Gibt den Wert des Feldes UserName zurück
		///		bzw. legt diesen fest.
		///	</summary>
		public System.String UserName
		{
			get { return GetNullableString(UserNameFieldID); }
			set { base[UserNameFieldID] = value; }
		}

		///	<summary>
		/// 	Gibt den effektiv gespeicherten Wert des Feldes UserName zurück.
		///	</summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.String UserNameValue
		{
			get { return GetString(UserNameFieldID); }
		}

		///	<summary>
		/// 	Gibt den Wert des Feldes Mandant zurück
		///		bzw. legt diesen fest.
		///	</summary>
		public System.Int16 Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { base[MandantFieldID] = value; }
		}

		///	<summary>
		/// 	Gibt den Wert des Feldes App zurück
		///		bzw. legt diesen fest.
		///	</summary>
		public System.String App
		{
			get { return GetNullableString(AppFieldID); }
			set { base[AppFieldID] = value; }
		}

		///	<summary>
		/// 	Gibt den effektiv gespeicherten Wert des Feldes App zurück.
		///	</summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.String AppValue
		{
			get { return GetString(AppFieldID); }
		}

		///	<summary>
		/// 	Gibt den Wert des Feldes Origin zurück
		///		bzw. legt diesen fest.
		///	</summary>
		public System.Nullable<System.Int32> Origin
		{
			get { return GetNullableInt32(OriginFieldID); }
			set { base[OriginFieldID] = value; }
		}

		///	<summary>
		/// 	Gibt den effektiv gespeicherten Wert des Feldes Origin zurück.
		///	</summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.Int32 OriginValue
		{
			get { return GetInt32(OriginFieldID); }
		}

		///	<summary>
		/// 	Gibt den Wert des Feldes Caption zurück
		///		bzw. legt diesen fest.
		///	</summary>
		public System.String Caption
		{
			get { return GetNullableString(CaptionFieldID); }
			set { base[CaptionFieldID] = value; }
		}

		///	<summary>
		/// 	Gibt den effektiv gespeicherten Wert des Feldes Caption zurück.
		///	</summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.String CaptionValue
		{
			get { return GetString(CaptionFieldID); }
		}

		///	<summary>
		/// 	Gibt den Wert des Feldes Expression zurück
		///		bzw. legt diesen fest.
		///	</summary>
		public System.String Expression
		{
			get { return GetNullableString(ExpressionFieldID); }
			set { base[ExpressionFieldID] = value; }
		}

		///	<summary>
		/// 	Gibt den effektiv gespeicherten Wert des Feldes Expression zurück.
		///	</summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.String ExpressionValue
		{
			get { return GetString(ExpressionFieldID); }
		}

		///	<summary>
		/// 	Gibt den Wert des Feldes Details zurück
		///		bzw. legt diesen fest.
		///	</summary>
		public System.String Details
		{
			get { return GetNullableString(DetailsFieldID); }
			set { base[DetailsFieldID] = value; }
		}

		///	<summary>
		/// 	Gibt den effektiv gespeicherten Wert des Feldes Details zurück.
		///	</summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.String DetailsValue
		{
			get { return GetString(DetailsFieldID); }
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
				return typeof(USysFunctionHistoryItem);
			}
		}
		
		/// <summary>
		/// Unlike the other tables, Create takes no key argument and leaves ID unset.
		/// </summary>
		public static USysFunctionHistoryItem Create(IEntityAdapter adapter)
		{
			var item = new USysFunctionHistoryItem();
			item.Adapter = adapter;

			return item;
		}

		public static USysFunctionHistoryItem Fetch(IEntityAdapter adapter, System.Int32 iD)
		{
			return Fetch(adapter, iD, false);
		}
		
		public static USysFunctionHistoryItem Fetch(IEntityAdapter adapter, System.Int32 iD, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot	= uncommittedSnapshot;
			// Filters on ID alone, so this call matches at most one row.
			parameters.AddClauseParameter(USysFunctionHistoryItem.IDFieldID, iD);
			
			return Fetch(adapter, parameters);
		}
		
		public static USysFunctionHistoryItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysFunctionHistoryItem>(parameters);
		}

		/// <summary>
		/// Only the ID is set on this throwaway item, and TryDelete decides the outcome. The method
		/// returns false when the delete does not succeed.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, System.Int32 iD)
		{
			USysFunctionHistoryItem item = new USysFunctionHistoryItem();
			item.ID = iD;
			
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
	/// der Tabelle "USysFunctionHistory".
	/// </summary>
	[Serializable()]
	public class USysFunctionHistorySet : EntitySet<USysFunctionHistoryItem>
	{
		public             USysFunctionHistorySet()
		{
		}

		public override Type EntityType
		{
			get 
			{
				return typeof(USysFunctionHistoryItem);
			}
		}
		
		/// <summary>
		/// The set is always loaded for one Mandant. There is no overload that loads the whole
		/// table.
		/// </summary>
		public static USysFunctionHistorySet Fetch(IEntityAdapter adapter, System.Int16 mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		public static USysFunctionHistorySet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal "Mandant" must stay equal to USysFunctionHistoryItem.MandantFieldID.
			parameters.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, parameters);
		}

		public static USysFunctionHistorySet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysFunctionHistorySet>(parameters);
		}

		/// <summary>
		/// Searches only the rows already loaded, which all belong to the Mandant passed to Fetch.
		/// </summary>
		public USysFunctionHistoryItem FindItem(System.Int32 iD)
		{
			return FindFirst("ID", iD);
		}
	}


}
