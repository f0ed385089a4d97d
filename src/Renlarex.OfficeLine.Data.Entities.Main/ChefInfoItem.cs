/*
 * Maps one ChefInfo row, keyed by Benutzer, ID, Hierarchie and Mandant, to a typed object whose
 * properties read and write a field store through the FieldID constants. The same four key values
 * drive the key constructor, Create, Fetch, Delete and the set's FindItem. Fetch turns them into
 * clause parameters for the adapter, and Delete sends a key-only instance to TryDelete. Text,
 * Auswahl and Klasse each have a nullable property plus a hidden ...Value variant.
 */
using System;
using System.Xml.Serialization;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region ItemBaseClasse Definition
	[Serializable]
	public class ChefInfoItem : EntityItem
	{
		#region Static field referance
 		/// <summary>
 		/// These constants serve both as keys in the field store and as clause names in queries.
 		/// </summary>
 		public const string BenutzerFieldID = "Benutzer";
 		public const string IDFieldID = "ID";
 		public const string HierarchieFieldID = "Hierarchie";
 		public const string MandantFieldID = "Mandant";
 		public const string TextFieldID = "Text";
 		public const string AuswahlFieldID = "Auswahl";
 		public const string KlasseFieldID = "Klasse";
 		public const string TimestampFieldID = "Timestamp";
 		#endregion Static field referance

		/// <summary>
		/// This constructor is for Xml serializaation only; you should not use it for other purpose
		/// </summary>
		public ChefInfoItem()
		{
		}

		#region FormerNamedConstructor
		/// <summary>
		/// Fills only the four key fields; the remaining columns stay unset.
		/// </summary>
		public ChefInfoItem(string benutzer, int iD, short hierarchie, short mandant)
		{
			Benutzer = benutzer;
 			ID = iD;
 			Hierarchie = hierarchie;
 			Mandant = mandant;
		}
		#endregion FormerNamedConstructor


		/// <summary>
		/// Constructs a new (non-new) entity object by copying the data in
		/// another entity object (thus don't use this for new items!!!)
		/// </summary>
		/// <param name="source">an entity object containing the values to copy</param>
		public ChefInfoItem(ChefInfoItem source)
		{
			// Clone runs first so that the ID reset below overwrites the copied key; Benutzer,
			// Hierarchie and Mandant keep the source's values, so the copy differs from the source
			// only in ID, which is set to 0.
			Clone(source);

		 	// Properties with non-generated keys like autoincremment
		 	ID = 0;
		}
 		#region Properties
 		public string Benutzer
 		{
 			// Benutzer is a key and uses the non-nullable string getter, unlike Text, Auswahl and
 			// Klasse.
 			get{ return GetString(BenutzerFieldID); }
 			set{ this[BenutzerFieldID] = value; }
 		}
 		public int ID
 		{
 			get{ return GetInt32(IDFieldID); }
 			set{ this[IDFieldID] = value; }
 		}
 		public short Hierarchie
 		{
 			get{ return GetInt16(HierarchieFieldID); }
 			set{ this[HierarchieFieldID] = value; }
 		}
 		public short Mandant
 		{
 			get{ return GetInt16(MandantFieldID); }
 			set{ this[MandantFieldID] = value; }
 		}
 		public string Text
 		{
 			get{ return GetNullableString(TextFieldID); }
 			set{ this[TextFieldID] = value; }
 		}

 		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string TextValue => GetString(TextFieldID);

		public string Auswahl
 		{
 			get{ return GetNullableString(AuswahlFieldID); }
 			set{ this[AuswahlFieldID] = value; }
 		}

 		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string AuswahlValue => GetString(AuswahlFieldID);

		public string Klasse
 		{
 			get{ return GetNullableString(KlasseFieldID); }
 			set{ this[KlasseFieldID] = value; }
 		}

 		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string KlasseValue => GetString(KlasseFieldID);

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
 		{
 			get{ return GetBytes(TimestampFieldID); }
 			set{ this[TimestampFieldID] = value; }
 		}
 		#endregion Properties
		#region GetType Handling
		public override Type EntityType => typeof(ChefInfoItem);
		#endregion

	 	#region FetchMethods
		#region Create
		/// <summary>
		/// Create a new instance of the item
		/// </summary>
		public static ChefInfoItem Create(IEntityAdapter adapter, string benutzer, int iD, short hierarchie, short mandant)
		{
 			// Builds the keyed object and attaches the adapter; no adapter call is made here.
 			ChefInfoItem result = new ChefInfoItem(benutzer, iD, hierarchie, mandant);
			result.Adapter = adapter;
			return result;
		}
		#endregion Create

		#region Fetch
		public static ChefInfoItem Fetch(IEntityAdapter adapter, string benutzer, int iD, short hierarchie, short mandant)
		{
			return Fetch(adapter, benutzer, iD, hierarchie, mandant, false);
		}

		public static ChefInfoItem Fetch(IEntityAdapter adapter, string benutzer, int iD, short hierarchie, short mandant, bool uncommittedSnapshot)
		{
			// All four keys go in as clause parameters, so a single row is addressed.
			QueryParameterList qpl = new QueryParameterList { UncommittedSnapshot = uncommittedSnapshot };

 			qpl.AddClauseParameter(BenutzerFieldID, benutzer);
 			qpl.AddClauseParameter(IDFieldID, iD);
 			qpl.AddClauseParameter(HierarchieFieldID, hierarchie);
 			qpl.AddClauseParameter(MandantFieldID, mandant);


			return Fetch(adapter, qpl);
		}

		public static ChefInfoItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ChefInfoItem>(parameters);
		}

		/// <summary>
		/// new hides an inherited Delete. A key-only item is passed to TryDelete, and only its
		/// IsSucceeded flag is returned.
		/// </summary>
		public static new bool Delete(IEntityAdapter adapter, string benutzer, int iD, short hierarchie, short mandant)
		{
			ChefInfoItem delItem = new ChefInfoItem(benutzer, iD, hierarchie, mandant);
			return adapter.TryDelete(delItem).IsSucceeded;
		}
		#endregion Fetch
		#endregion FetchMethods

		/// <summary>
		/// Left empty, so no child entity data is updated from this item.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
	#endregion ItemBaseClasse Definition
}
