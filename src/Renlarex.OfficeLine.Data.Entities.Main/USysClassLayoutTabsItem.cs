#pragma warning disable 1591

using System;
using System.ComponentModel;
using System.Security.Permissions;
using Renlarex.OfficeLine.Data;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// One tab page of a class layout, keyed by Class and PageName; it owns the control groups
	/// whose DefaultTab is this page.
	/// </summary>
	[Serializable]
	public class USysClassLayoutTabsItem: EntityItem
	{
		public const string ClassValueFieldID = "Class";
		public const string PageNameFieldID = "PageName";
		public const string DefaultIndexFieldID = "DefaultIndex";
		public const string UserIndexFieldID = "UserIndex";
		public const string PageDescriptionFieldID = "PageDescription";
		public const string UserPageFieldID = "UserPage";
		public const string TimestampFieldID = "Timestamp";
		
		/// <summary>
		/// Konstruktor domyœlny - wymagany przez mechanizm serializacji.
		/// </summary>
		public USysClassLayoutTabsItem()
		{
		}

		/// <summary>
		/// Tworzy obiekt wype³niaj¹c podane pola wartoœciami.
		/// </summary>
		public USysClassLayoutTabsItem(string classValue, string pageName)
		{
			ClassValue = classValue;
			PageName = pageName;
		}

		/// <summary>
		/// Tworzy obiekt klonuj¹c parametry z repliki przekazanej w parametrze.
		/// </summary>
		/// <param name="source">Replika, z której pobierane s¹ wartoœci tworz¹ce nowy obiekt.</param>
		public USysClassLayoutTabsItem(USysClassLayoutTabsItem source)
		{
			// Clone copies the key fields as well, so the copy refers to the same Class and
			// PageName.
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
		/// Pobiera lub ustawia wartoœæ pola PageName.
		/// </summary>
		public string PageName
		{
			get { return GetString(PageNameFieldID); }
			set { this[PageNameFieldID] = value; }
		}
		
		/// <summary>
		/// Pobiera lub ustawia wartoœæ pola DefaultIndex.
		/// </summary>
		public short? DefaultIndex
		{
			get { return GetNullableInt16(DefaultIndexFieldID); }
			set { this[DefaultIndexFieldID] = value; }
		}
		
		/// <summary>
		/// Pobiera wartoœæ pola DefaultIndex traktuj¹c null jako wartoœæ domyœln¹.
		/// </summary>
		/// <remarks>
		/// Przy u¿yciu tej w³asnoœci mo¿na odczytaæ wartoœæ pola bez koniecznoœci obs³ugi null, co upraszcza kod.
		/// Ta w³aœciwoœæ nadal nie gwarantuje tego, ¿e pole bêdzie mia³o poprawn¹ wartoœæ.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short DefaultIndexValue { get { return GetInt16(DefaultIndexFieldID); } }
		
		/// <summary>
		/// Pobiera lub ustawia wartoœæ pola UserIndex.
		/// </summary>
		public short? UserIndex
		{
			get { return GetNullableInt16(UserIndexFieldID); }
			set { this[UserIndexFieldID] = value; }
		}
		
		/// <summary>
		/// Pobiera wartoœæ pola UserIndex traktuj¹c null jako wartoœæ domyœln¹.
		/// </summary>
		/// <remarks>
		/// Przy u¿yciu tej w³asnoœci mo¿na odczytaæ wartoœæ pola bez koniecznoœci obs³ugi null, co upraszcza kod.
		/// Ta w³aœciwoœæ nadal nie gwarantuje tego, ¿e pole bêdzie mia³o poprawn¹ wartoœæ.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short UserIndexValue { get { return GetInt16(UserIndexFieldID); } }
		
		/// <summary>
		/// Pobiera lub ustawia wartoœæ pola PageDescription.
		/// </summary>
		public string PageDescription
		{
			get { return GetNullableString(PageDescriptionFieldID); }
			set { this[PageDescriptionFieldID] = value; }
		}
		
		/// <summary>
		/// Pobiera wartoœæ pola PageDescription traktuj¹c null jako wartoœæ domyœln¹.
		/// </summary>
		/// <remarks>
		/// Przy u¿yciu tej w³asnoœci mo¿na odczytaæ wartoœæ pola bez koniecznoœci obs³ugi null, co upraszcza kod.
		/// Ta w³aœciwoœæ nadal nie gwarantuje tego, ¿e pole bêdzie mia³o poprawn¹ wartoœæ.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string PageDescriptionValue { get { return GetString(PageDescriptionFieldID); } }
		
		/// <summary>
		/// Pobiera lub ustawia wartoœæ pola UserPage.
		/// </summary>
		public short? UserPage
		{
			get { return GetNullableInt16(UserPageFieldID); }
			set { this[UserPageFieldID] = value; }
		}
		
		/// <summary>
		/// Pobiera wartoœæ pola UserPage traktuj¹c null jako wartoœæ domyœln¹.
		/// </summary>
		/// <remarks>
		/// Przy u¿yciu tej w³asnoœci mo¿na odczytaæ wartoœæ pola bez koniecznoœci obs³ugi null, co upraszcza kod.
		/// Ta w³aœciwoœæ nadal nie gwarantuje tego, ¿e pole bêdzie mia³o poprawn¹ wartoœæ.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short UserPageValue { get { return GetInt16(UserPageFieldID); } }
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp 
		{
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		
		public override System.Type EntityType
		{
			get { return typeof(Renlarex.OfficeLine.Data.Entities.Main.USysClassLayoutTabsItem); }
		}	

		/// <summary>
		/// The child set is created on first access and cached in Container; later reads return
		/// that cached instance and do not re-query.
		/// </summary>
		[TypeContained(typeof(Renlarex.OfficeLine.Data.Entities.Main.USysClassLayoutControlGroupsItem))]
		public USysClassLayoutControlGroupsSet RelatedUSysClassLayoutControlGroups
		{
			get
			{
				var instance = (USysClassLayoutControlGroupsSet) Container.GetChild(@"RelatedUSysClassLayoutControlGroups");
				if (instance == null)
				{
					instance = GetRelatedUSysClassLayoutControlGroups();
					// Parent has to be set before the set is cached so that child items can be
					// given this tab's key through UpdateConstrainedData.
					instance.Parent = this;
					Container.AddChild(@"RelatedUSysClassLayoutControlGroups", instance);
				}
				return instance;
			}
		}
		
		/// <summary>
		/// Fills in the key only and does not persist anything.
		/// </summary>
		public static USysClassLayoutTabsItem Create(IEntityAdapter adapter, string classValue, string pageName)
		{
			return new USysClassLayoutTabsItem(classValue, pageName) {Adapter = adapter};
		}
		
		/// <summary>
		/// Wype³nia obiekt odczytuj¹c rekord bazy danych, którego klucz by³ podany.
		/// </summary>
		public static USysClassLayoutTabsItem Fetch(IEntityAdapter adapter, string classValue, string pageName)
		{
			return Fetch(adapter, classValue, pageName, false);
		}

		/// <summary>
		/// Both key columns are used in the clause, so the query targets a single tab row.
		/// </summary>
		public static USysClassLayoutTabsItem Fetch(IEntityAdapter adapter, string classValue, string pageName, bool uncommittedSnapshot)
		{
			var p = new QueryParameterList();
			p.UncommittedSnapshot = uncommittedSnapshot;
			p.AddClauseParameter(ClassValueFieldID, classValue);
			p.AddClauseParameter(PageNameFieldID, pageName);
			return Fetch(adapter, p);
		}
		
		public static USysClassLayoutTabsItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysClassLayoutTabsItem>(parameters);
		}

		/// <summary>
		/// Deletes by key through a bare instance; a failure is reported as false.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, string classValue, string pageName)
		{
			var instance = new USysClassLayoutTabsItem(classValue, pageName);
			return adapter.TryDelete(instance).IsSucceeded;
		}
		
		/// <summary>
		/// A new, unsaved tab has no rows in the database, so an empty set is returned and no query
		/// is issued.
		/// </summary>
		public USysClassLayoutControlGroupsSet GetRelatedUSysClassLayoutControlGroups()
		{
			if (State == EntityDataState.New)
			{
				return new USysClassLayoutControlGroupsSet();
			}
			// Children are matched by this tab's Class and PageName; PageName is passed in the
			// GroupName argument position of the child set's Fetch.
			return USysClassLayoutControlGroupsSet.Fetch(Adapter, ClassValue, PageName, false);
		}

		/// <summary>
		/// Stamps this tab's Class and PageName onto a child control group, as ClassValue and
		/// DefaultTab, so the child stays linked to this tab.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			if (childEntity is USysClassLayoutControlGroupsItem)
			{
				((USysClassLayoutControlGroupsItem) childEntity).ClassValue = ClassValue;
				((USysClassLayoutControlGroupsItem) childEntity).DefaultTab = PageName;
			}
		}
	} //USysClassLayoutTabsItem
} //Namespace

#pragma warning restore 1591
