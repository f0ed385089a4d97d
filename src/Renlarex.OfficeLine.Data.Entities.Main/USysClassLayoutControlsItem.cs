#pragma warning disable 1591

using System;
using System.ComponentModel;
using System.Security.Permissions;
using Renlarex.OfficeLine.Data;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// One row of the per-class control layout table, keyed by the pair Class and ControlName;
	/// every field is read and written through the base field store by the string IDs declared
	/// below.
	/// </summary>
	[Serializable]
	public class USysClassLayoutControlsItem: EntityItem
	{
		/// <summary>
		/// The column is named "Class", but the property is ClassValue because class is a C#
		/// keyword.
		/// </summary>
		public const string ClassValueFieldID = "Class";
		public const string ControlNameFieldID = "ControlName";
		public const string GroupNameFieldID = "GroupName";
		public const string RoleInGroupFieldID = "RoleInGroup";
		public const string AppearanceParamsFieldID = "AppearanceParams";
		public const string DefaultWidthFieldID = "DefaultWidth";
		public const string DefaultHeightFieldID = "DefaultHeight";
		public const string LayoutLeftFieldID = "LayoutLeft";
		public const string LayoutTopFieldID = "LayoutTop";
		public const string LayoutWidthFieldID = "LayoutWidth";
		public const string LayoutHeightFieldID = "LayoutHeight";
		/// <summary>
		/// Timestamp is kept with the row and is hidden from data binding so that UI grids never
		/// show or edit it.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		
		/// <summary>
		/// Konstruktor domyœlny - wymagany przez mechanizm serializacji.
		/// </summary>
		public USysClassLayoutControlsItem()
		{
		}

		/// <summary>
		/// Tworzy obiekt wype³niaj¹c podane pola wartoœciami.
		/// </summary>
		public USysClassLayoutControlsItem(string classValue, string controlName)
		{
			// Only the two key fields are set here; every other field stays unset until assigned
			// or fetched.
			ClassValue = classValue;
			ControlName = controlName;
		}

		/// <summary>
		/// Tworzy obiekt klonuj¹c parametry z repliki przekazanej w parametrze.
		/// </summary>
		/// <param name="source">Replika, z której pobierane s¹ wartoœci tworz¹ce nowy obiekt.</param>
		public USysClassLayoutControlsItem(USysClassLayoutControlsItem source)
		{
			// Clone copies every field from the source, including both key fields, so the copy
			// addresses the same row as the source.
			Clone(source);
		}
		
		/// <summary>
		/// Pobiera lub ustawia wartoœæ pola Class.
		/// </summary>
		public string ClassValue
		{
			get { return GetString(ClassValueFieldID); }
			set { this[ClassValueFieldID] = value; }
		}
		
		/// <summary>
		/// Pobiera lub ustawia wartoœæ pola ControlName.
		/// </summary>
		public string ControlName
		{
			get { return GetString(ControlNameFieldID); }
			set { this[ControlNameFieldID] = value; }
		}
		
		/// <summary>
		/// Pobiera lub ustawia wartoœæ pola GroupName.
		/// </summary>
		public string GroupName
		{
			get { return GetString(GroupNameFieldID); }
			set { this[GroupNameFieldID] = value; }
		}
		
		/// <summary>
		/// Pobiera lub ustawia wartoœæ pola RoleInGroup.
		/// </summary>
		public short? RoleInGroup
		{
			get { return GetNullableInt16(RoleInGroupFieldID); }
			set { this[RoleInGroupFieldID] = value; }
		}
		
		/// <summary>
		/// Pobiera wartoœæ pola RoleInGroup traktuj¹c null jako wartoœæ domyœln¹.
		/// </summary>
		/// <remarks>
		/// Przy u¿yciu tej w³asnoœci mo¿na odczytaæ wartoœæ pola bez koniecznoœci obs³ugi null, co upraszcza kod.
		/// Ta w³aœciwoœæ nadal nie gwarantuje tego, ¿e pole bêdzie mia³o poprawn¹ wartoœæ.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short RoleInGroupValue { get { return GetInt16(RoleInGroupFieldID); } }
		
		/// <summary>
		/// Pobiera lub ustawia wartoœæ pola AppearanceParams.
		/// </summary>
		public string AppearanceParams
		{
			get { return GetNullableString(AppearanceParamsFieldID); }
			set { this[AppearanceParamsFieldID] = value; }
		}
		
		/// <summary>
		/// Pobiera wartoœæ pola AppearanceParams traktuj¹c null jako wartoœæ domyœln¹.
		/// </summary>
		/// <remarks>
		/// Przy u¿yciu tej w³asnoœci mo¿na odczytaæ wartoœæ pola bez koniecznoœci obs³ugi null, co upraszcza kod.
		/// Ta w³aœciwoœæ nadal nie gwarantuje tego, ¿e pole bêdzie mia³o poprawn¹ wartoœæ.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string AppearanceParamsValue { get { return GetString(AppearanceParamsFieldID); } }
		
		/// <summary>
		/// Pobiera lub ustawia wartoœæ pola DefaultWidth.
		/// </summary>
		public short? DefaultWidth
		{
			get { return GetNullableInt16(DefaultWidthFieldID); }
			set { this[DefaultWidthFieldID] = value; }
		}
		
		/// <summary>
		/// Pobiera wartoœæ pola DefaultWidth traktuj¹c null jako wartoœæ domyœln¹.
		/// </summary>
		/// <remarks>
		/// Przy u¿yciu tej w³asnoœci mo¿na odczytaæ wartoœæ pola bez koniecznoœci obs³ugi null, co upraszcza kod.
		/// Ta w³aœciwoœæ nadal nie gwarantuje tego, ¿e pole bêdzie mia³o poprawn¹ wartoœæ.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short DefaultWidthValue { get { return GetInt16(DefaultWidthFieldID); } }
		
		/// <summary>
		/// Pobiera lub ustawia wartoœæ pola DefaultHeight.
		/// </summary>
		public short? DefaultHeight
		{
			get { return GetNullableInt16(DefaultHeightFieldID); }
			set { this[DefaultHeightFieldID] = value; }
		}
		
		/// <summary>
		/// Pobiera wartoœæ pola DefaultHeight traktuj¹c null jako wartoœæ domyœln¹.
		/// </summary>
		/// <remarks>
		/// Przy u¿yciu tej w³asnoœci mo¿na odczytaæ wartoœæ pola bez koniecznoœci obs³ugi null, co upraszcza kod.
		/// Ta w³aœciwoœæ nadal nie gwarantuje tego, ¿e pole bêdzie mia³o poprawn¹ wartoœæ.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short DefaultHeightValue { get { return GetInt16(DefaultHeightFieldID); } }
		
		/// <summary>
		/// Pobiera lub ustawia wartoœæ pola LayoutLeft.
		/// </summary>
		public short? LayoutLeft
		{
			get { return GetNullableInt16(LayoutLeftFieldID); }
			set { this[LayoutLeftFieldID] = value; }
		}
		
		/// <summary>
		/// Pobiera wartoœæ pola LayoutLeft traktuj¹c null jako wartoœæ domyœln¹.
		/// </summary>
		/// <remarks>
		/// Przy u¿yciu tej w³asnoœci mo¿na odczytaæ wartoœæ pola bez koniecznoœci obs³ugi null, co upraszcza kod.
		/// Ta w³aœciwoœæ nadal nie gwarantuje tego, ¿e pole bêdzie mia³o poprawn¹ wartoœæ.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short LayoutLeftValue { get { return GetInt16(LayoutLeftFieldID); } }
		
		/// <summary>
		/// Pobiera lub ustawia wartoœæ pola LayoutTop.
		/// </summary>
		public short? LayoutTop
		{
			get { return GetNullableInt16(LayoutTopFieldID); }
			set { this[LayoutTopFieldID] = value; }
		}
		
		/// <summary>
		/// Pobiera wartoœæ pola LayoutTop traktuj¹c null jako wartoœæ domyœln¹.
		/// </summary>
		/// <remarks>
		/// Przy u¿yciu tej w³asnoœci mo¿na odczytaæ wartoœæ pola bez koniecznoœci obs³ugi null, co upraszcza kod.
		/// Ta w³aœciwoœæ nadal nie gwarantuje tego, ¿e pole bêdzie mia³o poprawn¹ wartoœæ.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short LayoutTopValue { get { return GetInt16(LayoutTopFieldID); } }
		
		/// <summary>
		/// Pobiera lub ustawia wartoœæ pola LayoutWidth.
		/// </summary>
		public short? LayoutWidth
		{
			get { return GetNullableInt16(LayoutWidthFieldID); }
			set { this[LayoutWidthFieldID] = value; }
		}
		
		/// <summary>
		/// Pobiera wartoœæ pola LayoutWidth traktuj¹c null jako wartoœæ domyœln¹.
		/// </summary>
		/// <remarks>
		/// Przy u¿yciu tej w³asnoœci mo¿na odczytaæ wartoœæ pola bez koniecznoœci obs³ugi null, co upraszcza kod.
		/// Ta w³aœciwoœæ nadal nie gwarantuje tego, ¿e pole bêdzie mia³o poprawn¹ wartoœæ.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short LayoutWidthValue { get { return GetInt16(LayoutWidthFieldID); } }
		
		/// <summary>
		/// Pobiera lub ustawia wartoœæ pola LayoutHeight.
		/// </summary>
		public short? LayoutHeight
		{
			get { return GetNullableInt16(LayoutHeightFieldID); }
			set { this[LayoutHeightFieldID] = value; }
		}
		
		/// <summary>
		/// Pobiera wartoœæ pola LayoutHeight traktuj¹c null jako wartoœæ domyœln¹.
		/// </summary>
		/// <remarks>
		/// Przy u¿yciu tej w³asnoœci mo¿na odczytaæ wartoœæ pola bez koniecznoœci obs³ugi null, co upraszcza kod.
		/// Ta w³aœciwoœæ nadal nie gwarantuje tego, ¿e pole bêdzie mia³o poprawn¹ wartoœæ.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short LayoutHeightValue { get { return GetInt16(LayoutHeightFieldID); } }
		
		/// <summary>
		/// The Timestamp property is hidden from data binding and from property browsers; it is
		/// meant to be round-tripped with the row, not edited.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp 
		{
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		
		/// <summary>
		/// The adapter and set machinery use this type to map the item to its table, so it must
		/// name this exact class.
		/// </summary>
		public override System.Type EntityType
		{
			get { return typeof(Renlarex.OfficeLine.Data.Entities.Main.USysClassLayoutControlsItem); }
		}	
		
		/// <summary>
		/// The new item is bound to the adapter but not saved; only the key is filled in.
		/// </summary>
		public static USysClassLayoutControlsItem Create(IEntityAdapter adapter, string classValue, string controlName)
		{
			return new USysClassLayoutControlsItem(classValue, controlName) {Adapter = adapter};
		}
		
		/// <summary>
		/// Wype³nia obiekt odczytuj¹c rekord bazy danych, którego klucz by³ podany.
		/// </summary>
		public static USysClassLayoutControlsItem Fetch(IEntityAdapter adapter, string classValue, string controlName)
		{
			// Defaults to a read without the uncommitted snapshot option.
			return Fetch(adapter, classValue, controlName, false);
		}

		/// <summary>
		/// Both key columns are added as clause parameters, so at most the single row with this
		/// composite key is matched.
		/// </summary>
		public static USysClassLayoutControlsItem Fetch(IEntityAdapter adapter, string classValue, string controlName, bool uncommittedSnapshot)
		{
			var p = new QueryParameterList();
			p.UncommittedSnapshot = uncommittedSnapshot;
			p.AddClauseParameter(ClassValueFieldID, classValue);
			p.AddClauseParameter(ControlNameFieldID, controlName);
			return Fetch(adapter, p);
		}
		
		/// <summary>
		/// What comes back when no row matches is decided by the adapter.
		/// </summary>
		public static USysClassLayoutControlsItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysClassLayoutControlsItem>(parameters);
		}

		/// <summary>
		/// Deletes by key alone, using a throwaway instance that carries only Class and ControlName
		/// and no Timestamp. Returns false instead of throwing when the delete does not succeed.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, string classValue, string controlName)
		{
			var instance = new USysClassLayoutControlsItem(classValue, controlName);
			return adapter.TryDelete(instance).IsSucceeded;
		}
		
		/// <summary>
		/// This table has no child sets, so there is nothing to propagate to children.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	} //USysClassLayoutControlsItem
} //Namespace

#pragma warning restore 1591
