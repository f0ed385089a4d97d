/*
 * Represents one ProjekteMitarbeiterItem record keyed by Projektnummer, Mitarbeiternummer and
 * Mandant. Its fields are held in the EntityItem base and reached through the field-ID constants.
 * Create only builds an item bound to an adapter. Fetch turns the three key values into clause
 * parameters for adapter.Fetch, and Delete passes a key-only item to adapter.TryDelete. The item
 * owns no child sets, so UpdateConstrainedData does nothing.
 */
using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class ProjekteMitarbeiterItem : EntityItem
	{
		/// <summary>
		/// These names are used both as indexer keys by the properties and as clause parameter
		/// names in Fetch. Renaming one therefore changes both where the value is stored and what
		/// the query filters on.
		/// </summary>
		public const string ProjektnummerFieldID = "Projektnummer";
		public const string MitarbeiternummerFieldID = "Mitarbeiternummer";
		public const string MandantFieldID = "Mandant";
		public const string TimestampFieldID = "Timestamp";

		///<summary> Creates a new <b>ProjekteMitarbeiterItem</b> instance.</summary>
		public ProjekteMitarbeiterItem() { }

		///<summary> Creates a new <b>ProjekteMitarbeiterItem</b> instance.</summary>
		public ProjekteMitarbeiterItem(string projektnummer, string mitarbeiternummer, short mandant)
		{
			this.Projektnummer = projektnummer;
			this.Mitarbeiternummer = mitarbeiternummer;
			this.Mandant = mandant;
		}

		///<summary> Clones a <b>ProjekteMitarbeiterItem</b> instance.</summary>
		public ProjekteMitarbeiterItem(ProjekteMitarbeiterItem source)
		{
			// Copies every field from source, key fields included. The ProjekteSchritteItem copy
			// constructor differs because it clears ID.
			Clone(source);
		}

		public string Projektnummer
		{
			get { return GetString(ProjektnummerFieldID); }
			set { this[ProjektnummerFieldID] = value; }
		}

		public string Mitarbeiternummer
		{
			get { return GetString(MitarbeiternummerFieldID); }
			set { this[MitarbeiternummerFieldID] = value; }
		}

		public short Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		[HiddenForDataBinding][Browsable(false)]
		public byte[] Timestamp
		{
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		public override Type EntityType { get { return typeof(ProjekteMitarbeiterItem); } }

		public static ProjekteMitarbeiterItem Create(
			IEntityAdapter adapter,
			string projektnummer,
			string mitarbeiternummer,
			short mandant)
		{
			// Only constructs the item and sets Adapter through the object initializer. Nothing is
			// read from or written to the database here.
			return new ProjekteMitarbeiterItem(projektnummer, mitarbeiternummer, mandant)
			{
				Adapter = adapter
			};
		}

		public static ProjekteMitarbeiterItem Fetch(
			IEntityAdapter adapter,
			string projektnummer,
			string mitarbeiternummer,
			short mandant)
		{
			// Defaults uncommittedSnapshot to false.
			return Fetch(adapter, projektnummer, mitarbeiternummer, mandant, false);
		}

		public static ProjekteMitarbeiterItem Fetch(
			IEntityAdapter adapter,
			string projektnummer,
			string mitarbeiternummer,
			short mandant,
			bool uncommittedSnapshot)
		{
			// Each key value becomes one clause parameter under its field-ID name, so the query
			// filters on all three key fields together.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ProjektnummerFieldID, projektnummer);
			parameters.AddClauseParameter(MitarbeiternummerFieldID, mitarbeiternummer);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		public static ProjekteMitarbeiterItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ProjekteMitarbeiterItem>(parameters);
		}

		public static bool Delete(
			IEntityAdapter adapter,
			string projektnummer,
			string mitarbeiternummer,
			short mandant)
		{
			// The item carries only the three key values and no Timestamp. The caller gets back
			// only the IsSucceeded flag of the TryDelete result.
			ProjekteMitarbeiterItem item = new ProjekteMitarbeiterItem(projektnummer, mitarbeiternummer, mandant);
			return adapter.TryDelete(item).IsSucceeded;
		}

		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
}
