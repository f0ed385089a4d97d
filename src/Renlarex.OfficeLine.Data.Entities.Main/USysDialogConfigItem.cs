#pragma warning disable 1591

using System;
using System.ComponentModel;
using System.Security.Permissions;
using Renlarex.OfficeLine.Data;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// A saved dialog configuration keyed by TAN and Mandant; it owns the variant rows that carry
	/// DialogConfigTAN and Mandant.
	/// </summary>
	[Serializable]
	public class USysDialogConfigItem: EntityItem
	{
		public const string TANFieldID = "TAN";
		public const string MandantFieldID = "Mandant";
		public const string UserNameFieldID = "UserName";
		public const string AppFieldID = "App";
		public const string PartNameFieldID = "PartName";
		public const string TimestampFieldID = "Timestamp";
		
		/// <summary>
		/// Konstruktor domyœlny - wymagany przez mechanizm serializacji.
		/// </summary>
		public USysDialogConfigItem()
		{
		}

		/// <summary>
		/// Tworzy obiekt wype³niaj¹c podane pola wartoœciami.
		/// </summary>
		public USysDialogConfigItem(int tAN, short mandant)
		{
			TAN = tAN;
			Mandant = mandant;
		}

		/// <summary>
		/// Tworzy obiekt klonuj¹c parametry z repliki przekazanej w parametrze.
		/// </summary>
		/// <param name="source">Replika, z której pobierane s¹ wartoœci tworz¹ce nowy obiekt.</param>
		public USysDialogConfigItem(USysDialogConfigItem source)
		{
			Clone(source);
			// TAN is reset to 0 after cloning so the copy does not keep the source's key; Mandant
			// and the other fields are still copied.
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
		/// Pobiera lub ustawia wartoœæ pola UserName.
		/// </summary>
		public string UserName
		{
			get { return GetString(UserNameFieldID); }
			set { this[UserNameFieldID] = value; }
		}
		
		/// <summary>
		/// Pobiera lub ustawia wartoœæ pola App.
		/// </summary>
		public string App
		{
			get { return GetString(AppFieldID); }
			set { this[AppFieldID] = value; }
		}
		
		/// <summary>
		/// Pobiera lub ustawia wartoœæ pola PartName.
		/// </summary>
		public string PartName
		{
			get { return GetString(PartNameFieldID); }
			set { this[PartNameFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp 
		{
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		
		public override System.Type EntityType
		{
			get { return typeof(Renlarex.OfficeLine.Data.Entities.Main.USysDialogConfigItem); }
		}	

		/// <summary>
		/// Variants are loaded lazily and cached in Container under the same name on first access.
		/// </summary>
		[TypeContained(typeof(Renlarex.OfficeLine.Data.Entities.Main.USysDialogConfigVariantsItem))]
		public USysDialogConfigVariantsSet RelatedUSysDialogConfigVariants
		{
			get
			{
				var instance = (USysDialogConfigVariantsSet) Container.GetChild(@"RelatedUSysDialogConfigVariants");
				if (instance == null)
				{
					instance = GetRelatedUSysDialogConfigVariants();
					// Parent links the set back to this config so that new variants inherit TAN
					// and Mandant through UpdateConstrainedData.
					instance.Parent = this;
					Container.AddChild(@"RelatedUSysDialogConfigVariants", instance);
				}
				return instance;
			}
		}
		
		public static USysDialogConfigItem Create(IEntityAdapter adapter, int tAN, short mandant)
		{
			return new USysDialogConfigItem(tAN, mandant) {Adapter = adapter};
		}
		
		/// <summary>
		/// Wype³nia obiekt odczytuj¹c rekord bazy danych, którego klucz by³ podany.
		/// </summary>
		public static USysDialogConfigItem Fetch(IEntityAdapter adapter, int tAN, short mandant)
		{
			return Fetch(adapter, tAN, mandant, false);
		}

		/// <summary>
		/// TAN and Mandant together identify one config row.
		/// </summary>
		public static USysDialogConfigItem Fetch(IEntityAdapter adapter, int tAN, short mandant, bool uncommittedSnapshot)
		{
			var p = new QueryParameterList();
			p.UncommittedSnapshot = uncommittedSnapshot;
			p.AddClauseParameter(TANFieldID, tAN);
			p.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, p);
		}
		
		public static USysDialogConfigItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysDialogConfigItem>(parameters);
		}

		/// <summary>
		/// Deletes through a bare keyed instance; returns false when the adapter reports failure.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int tAN, short mandant)
		{
			var instance = new USysDialogConfigItem(tAN, mandant);
			return adapter.TryDelete(instance).IsSucceeded;
		}
		
		/// <summary>
		/// An unsaved config cannot yet have variants in the database, so an empty set is returned
		/// and no query is issued.
		/// </summary>
		public USysDialogConfigVariantsSet GetRelatedUSysDialogConfigVariants()
		{
			if (State == EntityDataState.New)
			{
				return new USysDialogConfigVariantsSet();
			}
			return USysDialogConfigVariantsSet.Fetch(Adapter, TAN, Mandant, false);
		}

		/// <summary>
		/// Copies this config's TAN into the child's DialogConfigTAN and copies Mandant, so the
		/// child is always tied to its parent's key.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			if (childEntity is USysDialogConfigVariantsItem)
			{
				((USysDialogConfigVariantsItem) childEntity).DialogConfigTAN = TAN;
				((USysDialogConfigVariantsItem) childEntity).Mandant = Mandant;
			}
		}
	} //USysDialogConfigItem
} //Namespace

#pragma warning restore 1591
