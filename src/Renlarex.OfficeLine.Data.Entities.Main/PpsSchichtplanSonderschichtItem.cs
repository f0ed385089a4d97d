using System;
using System.Security.Permissions;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main {
	/// <summary>
	/// Represents an instance of <see cref="PpsSchichtplanSonderschichtItem"/>.
	/// </summary>
	[Serializable]
	public class PpsSchichtplanSonderschichtItem : EntityItem {
		#region Constants

		/// <summary>
		/// Represents the <see cref="Plantag"/> field ID.
		/// </summary>
		public const string PlantagFieldID = "Plantag";
		/// <summary>
		/// Represents the <see cref="Ressourcenummer"/> field ID.
		/// </summary>
		public const string RessourcenummerFieldID = "Ressourcenummer";
		/// <summary>
		/// Represents the <see cref="Ressourcetyp"/> field ID.
		/// </summary>
		public const string RessourcetypFieldID = "Ressourcetyp";
		/// <summary>
		/// Represents the <see cref="Mandant"/> field ID.
		/// </summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// Represents the <see cref="Schichtmodell"/> field ID.
		/// </summary>
		public const string SchichtmodellFieldID = "Schichtmodell";
		/// <summary>
		/// Represents the <see cref="Timestamp"/> field ID.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsSchichtplanSonderschichtItem"/> class.
		/// </summary>
		public PpsSchichtplanSonderschichtItem() {}

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsSchichtplanSonderschichtItem"/> class.
		/// </summary>
		/// <param name="plantag">Part of unique identifier.</param>
		/// <param name="ressourcenummer">Part of unique identifier.</param>
		/// <param name="ressourcetyp">Part of unique identifier.</param>
		/// <param name="mandant">Part of unique identifier.</param>
		public PpsSchichtplanSonderschichtItem(System.DateTime plantag, System.String ressourcenummer, System.String ressourcetyp, System.Int16 mandant) {
			// The key is the day plus the resource number and type. The same number with another
			// type is a separate record.
			this.Plantag = plantag;
			this.Ressourcenummer = ressourcenummer;
			this.Ressourcetyp = ressourcetyp;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsSchichtplanSonderschichtItem"/> class.
		/// </summary>
		/// <param name="source">Instance to clone values from.</param>
		public PpsSchichtplanSonderschichtItem(PpsSchichtplanSonderschichtItem source) {
			// Copies all values, including the Timestamp, from the source.
			base.Clone(source);
		}

		#endregion

		#region Properties

		/// <summary>
		/// Gets the <see cref="PpsSchichtplanSonderschichtItem"/> Plantag.
		/// </summary>
		public System.DateTime Plantag {
			// Spelled "Plantag", unlike "PlanTag" in PpsSchichtplanItem. Field names are used as
			// given, so the two must not be interchanged.
			get { return this.GetDateTime(PlantagFieldID); }
			set { this[PlantagFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsSchichtplanSonderschichtItem"/> Ressourcenummer.
		/// </summary>
		public System.String Ressourcenummer {
			get { return this.GetString(RessourcenummerFieldID); }
			set { this[RessourcenummerFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsSchichtplanSonderschichtItem"/> Ressourcetyp.
		/// </summary>
		public System.String Ressourcetyp {
			// The resource type is a string key part and is compared as text.
			get { return this.GetString(RessourcetypFieldID); }
			set { this[RessourcetypFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsSchichtplanSonderschichtItem"/> Mandant.
		/// </summary>
		public System.Int16 Mandant {
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsSchichtplanSonderschichtItem"/> Schichtmodell.
		/// </summary>
		public System.String Schichtmodell {
			// The special shift model may be null. SchichtmodellValue reads it through GetString.
			get { return this.GetNullableString(SchichtmodellFieldID); }
			set { this[SchichtmodellFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of <see cref="Schichtmodell"/>.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public System.String SchichtmodellValue {
			get { return this.GetString(SchichtmodellFieldID); }
		}

		/// <summary>
		/// Gets or sets a <see cref="PpsSchichtplanSonderschichtItem"/> Timestamp.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public System.Byte[] Timestamp {
			// The Timestamp is not part of the key and stays null on key-built entities.
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>
		/// Returns the type of the entity
		/// </summary>
		public override System.Type EntityType {
			get { return typeof(PpsSchichtplanSonderschichtItem); }
		}

		#endregion

		#region Methods

		/// <summary>
		/// Creates a new instance of <see cref="PpsSchichtplanSonderschichtItem"/>.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="plantag">Part of unique identifier.</param>
		/// <param name="ressourcenummer">Part of unique identifier.</param>
		/// <param name="ressourcetyp">Part of unique identifier.</param>
		/// <param name="mandant">Part of unique identifier.</param>
		/// <returns>An instance of <see cref="PpsSchichtplanSonderschichtItem"/>.</returns>
		public static PpsSchichtplanSonderschichtItem Create(IEntityAdapter adapter, System.DateTime plantag, System.String ressourcenummer, System.String ressourcetyp, System.Int16 mandant) {
			// Creates the entity in memory only. Nothing is saved here.
			PpsSchichtplanSonderschichtItem entity = new PpsSchichtplanSonderschichtItem(plantag, ressourcenummer, ressourcetyp, mandant);
			entity.Adapter = adapter;
			return entity;
		}

		/// <summary>
		/// Fetches an item from the database.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="plantag">Part of unique identifier.</param>
		/// <param name="ressourcenummer">Part of unique identifier.</param>
		/// <param name="ressourcetyp">Part of unique identifier.</param>
		/// <param name="mandant">Part of unique identifier.</param>
		/// <returns>An instance of <see cref="PpsSchichtplanSonderschichtItem"/></returns>
		public static PpsSchichtplanSonderschichtItem Fetch(IEntityAdapter adapter, System.DateTime plantag, System.String ressourcenummer, System.String ressourcetyp, System.Int16 mandant) {
			// Defaults to a committed read.
			return PpsSchichtplanSonderschichtItem.Fetch(adapter, plantag, ressourcenummer, ressourcetyp, mandant, false);
		}

		/// <summary>
		/// Fetches an item from the database.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="plantag">Part of unique identifier.</param>
		/// <param name="ressourcenummer">Part of unique identifier.</param>
		/// <param name="ressourcetyp">Part of unique identifier.</param>
		/// <param name="mandant">Part of unique identifier.</param>
		/// <returns>An instance of <see cref="PpsSchichtplanSonderschichtItem"/></returns>
		public static PpsSchichtplanSonderschichtItem Fetch(IEntityAdapter adapter, System.DateTime plantag, System.String ressourcenummer, System.String ressourcetyp, System.Int16 mandant, bool uncommittedSnapshot) {
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The full DateTime is used in the clause, so any time portion must match the stored
			// value.
			parameters.AddClauseParameter(PlantagFieldID, plantag);
			parameters.AddClauseParameter(RessourcenummerFieldID, ressourcenummer);
			parameters.AddClauseParameter(RessourcetypFieldID, ressourcetyp);
			parameters.AddClauseParameter(MandantFieldID, mandant);

			return PpsSchichtplanSonderschichtItem.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches an item from the database.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="parameters">List of parameters used to extend the Fetch operation.</param>
		/// <returns>An instance of <see cref="PpsSchichtplanSonderschichtItem"/></returns>
		public static PpsSchichtplanSonderschichtItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			// Shared endpoint of the item fetch overloads.
			return adapter.Fetch<PpsSchichtplanSonderschichtItem>(parameters);
		}

		/// <summary>
		/// Deletes a <see cref="PpsSchichtplanSonderschichtItem"/> instance from database.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="plantag">Part of unique identifier.</param>
		/// <param name="ressourcenummer">Part of unique identifier.</param>
		/// <param name="ressourcetyp">Part of unique identifier.</param>
		/// <param name="mandant">Part of unique identifier.</param>
		/// <returns>true if operation could be completed, otherwise false.</returns>
		public static bool Delete(IEntityAdapter adapter, System.DateTime plantag, System.String ressourcenummer, System.String ressourcetyp, System.Int16 mandant) {
			// Built from the key alone, so the delete carries no Timestamp.
			PpsSchichtplanSonderschichtItem entity = new PpsSchichtplanSonderschichtItem(plantag, ressourcenummer, ressourcetyp, mandant);
			// Returns false on failure instead of throwing.
			return adapter.TryDelete(entity).IsSucceeded;
		}

		/// <summary>
		/// Updates the contraints data of the current entity item.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity) {
		}

		#endregion
	}
}
