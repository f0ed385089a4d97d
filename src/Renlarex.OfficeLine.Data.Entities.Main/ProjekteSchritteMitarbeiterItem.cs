/*
 * Represents one ProjekteSchritteMitarbeiterItem record, the child of a ProjekteSchritteItem,
 * keyed by Projektnummer, Mandant, SchrittID and Mitarbeiternummer. Its fields live in the
 * EntityItem base and are reached through the field-ID constants, which Fetch also uses as clause
 * parameter names. Create builds an item bound to an adapter without any query, the Fetch
 * overloads end in adapter.Fetch, and Delete passes a key-only item to adapter.TryDelete. A parent
 * ProjekteSchritteItem fills in this item's Projektnummer, Mandant and SchrittID through the
 * parent's UpdateConstrainedData.
 */
using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class ProjekteSchritteMitarbeiterItem : EntityItem
	{
		public const string ProjektnummerFieldID = "Projektnummer";
		/// <summary>
		/// SchrittID holds the ID of the parent ProjekteSchritteItem. The parent's
		/// UpdateConstrainedData writes it, and the parent's child fetch filters on it.
		/// </summary>
		public const string SchrittIDFieldID = "SchrittID";
		public const string MandantFieldID = "Mandant";
		public const string MitarbeiternummerFieldID = "Mitarbeiternummer";
		public const string TimestampFieldID = "Timestamp";

		///<summary> Creates a new <b>ProjekteSchritteMitarbeiterItem</b> instance.</summary>
		public ProjekteSchritteMitarbeiterItem() { }

		///<summary> Creates a new <b>ProjekteSchritteMitarbeiterItem</b> instance.</summary>
		public ProjekteSchritteMitarbeiterItem(string projektnummer, short mandant, int schrittID, string mitarbeiternummer)
		{
			Projektnummer = projektnummer;
			Mandant = mandant;
			SchrittID = schrittID;
			Mitarbeiternummer = mitarbeiternummer;
		}

		///<summary> Clones a <b>ProjekteSchritteMitarbeiterItem</b> instance.</summary>
		public ProjekteSchritteMitarbeiterItem(ProjekteSchritteMitarbeiterItem source)
		{
			// Copies every field, SchrittID included, so the copy stays tied to the same step and
			// employee key.
			Clone(source);
		}

		public string Projektnummer
		{
			get { return GetString(ProjektnummerFieldID); }
			set { this[ProjektnummerFieldID] = value; }
		}

		public int SchrittID
		{
			get { return GetInt32(SchrittIDFieldID); }
			set { this[SchrittIDFieldID] = value; }
		}

		public short Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		public string Mitarbeiternummer
		{
			get { return GetString(MitarbeiternummerFieldID); }
			set { this[MitarbeiternummerFieldID] = value; }
		}

		[HiddenForDataBinding][Browsable(false)]
		public byte[] Timestamp
		{
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		public override Type EntityType { get { return typeof(ProjekteSchritteMitarbeiterItem); } }

		public static ProjekteSchritteMitarbeiterItem Create(
			IEntityAdapter adapter,
			string projektnummer,
			short mandant,
			int schrittID,
			string mitarbeiternummer)
		{
			// Only constructs the item and sets Adapter; nothing is written to the database.
			return new ProjekteSchritteMitarbeiterItem(projektnummer, mandant, schrittID, mitarbeiternummer)
			{
				Adapter = adapter
			};
		}

		public static ProjekteSchritteMitarbeiterItem Fetch(
			IEntityAdapter adapter,
			string projektnummer,
			short mandant,
			int schrittID,
			string mitarbeiternummer)
		{
			// Defaults uncommittedSnapshot to false.
			return Fetch(adapter, projektnummer, mandant, schrittID, mitarbeiternummer, false);
		}

		public static ProjekteSchritteMitarbeiterItem Fetch(
			IEntityAdapter adapter,
			string projektnummer,
			short mandant,
			int schrittID,
			string mitarbeiternummer,
			bool uncommittedSnapshot)
		{
			// All four key fields become clause parameters under their field-ID names, in the
			// order Projektnummer, Mandant, SchrittID, Mitarbeiternummer.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ProjektnummerFieldID, projektnummer);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(SchrittIDFieldID, schrittID);
			parameters.AddClauseParameter(MitarbeiternummerFieldID, mitarbeiternummer);
			return Fetch(adapter, parameters);
		}

		public static ProjekteSchritteMitarbeiterItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ProjekteSchritteMitarbeiterItem>(parameters);
		}

		public static bool Delete(
			IEntityAdapter adapter,
			string projektnummer,
			short mandant,
			int schrittID,
			string mitarbeiternummer)
		{
			// Builds a key-only item with no Timestamp and returns only the IsSucceeded flag from
			// TryDelete.
			ProjekteSchritteMitarbeiterItem item = new ProjekteSchritteMitarbeiterItem(projektnummer, mandant, schrittID, mitarbeiternummer);
			return adapter.TryDelete(item).IsSucceeded;
		}

		/// <summary>
		/// This item owns no child sets, so there is nothing to update.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
}
