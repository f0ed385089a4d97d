#pragma warning disable 1591

using System;
using System.ComponentModel;
using System.Security.Permissions;
using Renlarex.OfficeLine.Data;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// One property value inside a dialog config variant, keyed by TAN and Mandant and linked to
	/// its variant through DialogConfigVariantsTAN.
	/// </summary>
	[Serializable]
	public class USysDialogConfigVariantItemsItem: EntityItem
	{
		public const string TANFieldID = "TAN";
		public const string MandantFieldID = "Mandant";
		public const string DialogConfigVariantsTANFieldID = "DialogConfigVariantsTAN";
		public const string ResourceFieldID = "Resource";
		public const string PropertyFieldID = "Property";
		public const string ValueFieldID = "Value";
		public const string TimestampFieldID = "Timestamp";
		
		/// <summary>
		/// Konstruktor domyœlny - wymagany przez mechanizm serializacji.
		/// </summary>
		public USysDialogConfigVariantItemsItem()
		{
		}

		/// <summary>
		/// Tworzy obiekt wype³niaj¹c podane pola wartoœciami.
		/// </summary>
		public USysDialogConfigVariantItemsItem(int tAN, short mandant)
		{
			TAN = tAN;
			Mandant = mandant;
		}

		/// <summary>
		/// Tworzy obiekt klonuj¹c parametry z repliki przekazanej w parametrze.
		/// </summary>
		/// <param name="source">Replika, z której pobierane s¹ wartoœci tworz¹ce nowy obiekt.</param>
		public USysDialogConfigVariantItemsItem(USysDialogConfigVariantItemsItem source)
		{
			Clone(source);
			// The copy keeps Mandant and DialogConfigVariantsTAN from the source, but TAN is
			// cleared so the copy does not reuse the source's key.
			TAN = 0;
		}
		
		/// <summary>
		/// Pobiera lub ustawia wartoœæ pola TAN.
		/// </summary>
		public int TAN
		{
			get { return GetInt32(TANFieldID); }
			set { this[TANFieldID] = value; }
		}
		
		/// <summary>
		/// Pobiera lub ustawia wartoœæ pola Mandant.
		/// </summary>
		public short Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}
		
		/// <summary>
		/// Pobiera lub ustawia wartoœæ pola DialogConfigVariantsTAN.
		/// </summary>
		public int DialogConfigVariantsTAN
		{
			get { return GetInt32(DialogConfigVariantsTANFieldID); }
			set { this[DialogConfigVariantsTANFieldID] = value; }
		}
		
		/// <summary>
		/// Pobiera lub ustawia wartoœæ pola Resource.
		/// </summary>
		public string Resource
		{
			get { return GetString(ResourceFieldID); }
			set { this[ResourceFieldID] = value; }
		}
		
		/// <summary>
		/// Pobiera lub ustawia wartoœæ pola Property.
		/// </summary>
		public string Property
		{
			get { return GetString(PropertyFieldID); }
			set { this[PropertyFieldID] = value; }
		}
		
		/// <summary>
		/// Pobiera lub ustawia wartoœæ pola Value.
		/// </summary>
		public string Value
		{
			// Value may be null in storage; use ValueValue to read it without a null check.
			get { return GetNullableString(ValueFieldID); }
			set { this[ValueFieldID] = value; }
		}
		
		/// <summary>
		/// Pobiera wartoœæ pola Value traktuj¹c null jako wartoœæ domyœln¹.
		/// </summary>
		/// <remarks>
		/// Przy u¿yciu tej w³asnoœci mo¿na odczytaæ wartoœæ pola bez koniecznoœci obs³ugi null, co upraszcza kod.
		/// Ta w³aœciwoœæ nadal nie gwarantuje tego, ¿e pole bêdzie mia³o poprawn¹ wartoœæ.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ValueValue { get { return GetString(ValueFieldID); } }
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp 
		{
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		
		public override System.Type EntityType
		{
			get { return typeof(Renlarex.OfficeLine.Data.Entities.Main.USysDialogConfigVariantItemsItem); }
		}	
		
		public static USysDialogConfigVariantItemsItem Create(IEntityAdapter adapter, int tAN, short mandant)
		{
			return new USysDialogConfigVariantItemsItem(tAN, mandant) {Adapter = adapter};
		}
		
		/// <summary>
		/// Wype³nia obiekt odczytuj¹c rekord bazy danych, którego klucz by³ podany.
		/// </summary>
		public static USysDialogConfigVariantItemsItem Fetch(IEntityAdapter adapter, int tAN, short mandant)
		{
			return Fetch(adapter, tAN, mandant, false);
		}

		/// <summary>
		/// The lookup uses the item's own TAN and Mandant, not the parent variant's TAN.
		/// </summary>
		public static USysDialogConfigVariantItemsItem Fetch(IEntityAdapter adapter, int tAN, short mandant, bool uncommittedSnapshot)
		{
			var p = new QueryParameterList();
			p.UncommittedSnapshot = uncommittedSnapshot;
			p.AddClauseParameter(TANFieldID, tAN);
			p.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, p);
		}
		
		public static USysDialogConfigVariantItemsItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysDialogConfigVariantItemsItem>(parameters);
		}

		/// <summary>
		/// Deletes by key with a bare instance and returns false on failure.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int tAN, short mandant)
		{
			var instance = new USysDialogConfigVariantItemsItem(tAN, mandant);
			return adapter.TryDelete(instance).IsSucceeded;
		}
		
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	} //USysDialogConfigVariantItemsItem
} //Namespace

#pragma warning restore 1591
