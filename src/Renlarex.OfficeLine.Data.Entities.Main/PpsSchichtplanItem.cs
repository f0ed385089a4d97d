using System;
using System.Security.Permissions;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main {
	/// <summary>
	/// Represents an instance of <see cref="PpsSchichtplanItem"/>.
	/// </summary>
	[Serializable]
	public class PpsSchichtplanItem : EntityItem {
		#region Constants

		/// <summary>
		/// Represents the <see cref="PlanId"/> field ID.
		/// </summary>
		public const string PlanIdFieldID = "PlanId";
		/// <summary>
		/// Represents the <see cref="PlanTag"/> field ID.
		/// </summary>
		public const string PlanTagFieldID = "PlanTag";
		/// <summary>
		/// Represents the <see cref="Mandant"/> field ID.
		/// </summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// Represents the <see cref="Schichtmodell"/> field ID.
		/// </summary>
		public const string SchichtmodellFieldID = "Schichtmodell";
		/// <summary>
		/// Represents the <see cref="Betriebskalender"/> field ID.
		/// </summary>
		public const string BetriebskalenderFieldID = "Betriebskalender";
		/// <summary>
		/// Represents the <see cref="Timestamp"/> field ID.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsSchichtplanItem"/> class.
		/// </summary>
		public PpsSchichtplanItem() {}

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsSchichtplanItem"/> class.
		/// </summary>
		/// <param name="planId">Part of unique identifier.</param>
		/// <param name="planTag">Part of unique identifier.</param>
		/// <param name="mandant">Part of unique identifier.</param>
		public PpsSchichtplanItem(System.String planId, System.DateTime planTag, System.Int16 mandant) {
			// The plan day is a DateTime key part and is stored as given, including any time of
			// day.
			this.PlanId = planId;
			this.PlanTag = planTag;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsSchichtplanItem"/> class.
		/// </summary>
		/// <param name="source">Instance to clone values from.</param>
		public PpsSchichtplanItem(PpsSchichtplanItem source) {
			// Copies all values, including the Timestamp, from the source.
			base.Clone(source);
		}

		#endregion

		#region Properties

		/// <summary>
		/// Gets the <see cref="PpsSchichtplanItem"/> PlanId.
		/// </summary>
		public System.String PlanId {
			get { return this.GetString(PlanIdFieldID); }
			set { this[PlanIdFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsSchichtplanItem"/> PlanTag.
		/// </summary>
		public System.DateTime PlanTag {
			// Any time portion is kept. A plan day with a time other than midnight does not match
			// the same date at midnight.
			get { return this.GetDateTime(PlanTagFieldID); }
			set { this[PlanTagFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsSchichtplanItem"/> Mandant.
		/// </summary>
		public System.Int16 Mandant {
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsSchichtplanItem"/> Schichtmodell.
		/// </summary>
		public System.String Schichtmodell {
			// The shift model and operating calendar references may be null. The Value properties
			// read them through GetString.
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
		/// Gets the <see cref="PpsSchichtplanItem"/> Betriebskalender.
		/// </summary>
		public System.String Betriebskalender {
			get { return this.GetNullableString(BetriebskalenderFieldID); }
			set { this[BetriebskalenderFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of <see cref="Betriebskalender"/>.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public System.String BetriebskalenderValue {
			get { return this.GetString(BetriebskalenderFieldID); }
		}

		/// <summary>
		/// Gets or sets a <see cref="PpsSchichtplanItem"/> Timestamp.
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
			get { return typeof(PpsSchichtplanItem); }
		}

		#endregion

		#region Methods

		/// <summary>
		/// Creates a new instance of <see cref="PpsSchichtplanItem"/>.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="planId">Part of unique identifier.</param>
		/// <param name="planTag">Part of unique identifier.</param>
		/// <param name="mandant">Part of unique identifier.</param>
		/// <returns>An instance of <see cref="PpsSchichtplanItem"/>.</returns>
		public static PpsSchichtplanItem Create(IEntityAdapter adapter, System.String planId, System.DateTime planTag, System.Int16 mandant) {
			// Creates the entity in memory only. Nothing is saved here.
			PpsSchichtplanItem entity = new PpsSchichtplanItem(planId, planTag, mandant);
			entity.Adapter = adapter;
			return entity;
		}

		/// <summary>
		/// Fetches an item from the database.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="planId">Part of unique identifier.</param>
		/// <param name="planTag">Part of unique identifier.</param>
		/// <param name="mandant">Part of unique identifier.</param>
		/// <returns>An instance of <see cref="PpsSchichtplanItem"/></returns>
		public static PpsSchichtplanItem Fetch(IEntityAdapter adapter, System.String planId, System.DateTime planTag, System.Int16 mandant) {
			// Defaults to a committed read.
			return PpsSchichtplanItem.Fetch(adapter, planId, planTag, mandant, false);
		}

		/// <summary>
		/// Fetches an item from the database.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="planId">Part of unique identifier.</param>
		/// <param name="planTag">Part of unique identifier.</param>
		/// <param name="mandant">Part of unique identifier.</param>
		/// <returns>An instance of <see cref="PpsSchichtplanItem"/></returns>
		public static PpsSchichtplanItem Fetch(IEntityAdapter adapter, System.String planId, System.DateTime planTag, System.Int16 mandant, bool uncommittedSnapshot) {
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(PlanIdFieldID, planId);
			// DateTime equality compares the full value. Callers should pass the same time-of-day
			// form that was stored.
			parameters.AddClauseParameter(PlanTagFieldID, planTag);
			parameters.AddClauseParameter(MandantFieldID, mandant);

			return PpsSchichtplanItem.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches an item from the database.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="parameters">List of parameters used to extend the Fetch operation.</param>
		/// <returns>An instance of <see cref="PpsSchichtplanItem"/></returns>
		public static PpsSchichtplanItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			// Shared endpoint of the item fetch overloads.
			return adapter.Fetch<PpsSchichtplanItem>(parameters);
		}

		/// <summary>
		/// Deletes a <see cref="PpsSchichtplanItem"/> instance from database.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="planId">Part of unique identifier.</param>
		/// <param name="planTag">Part of unique identifier.</param>
		/// <param name="mandant">Part of unique identifier.</param>
		/// <returns>true if operation could be completed, otherwise false.</returns>
		public static bool Delete(IEntityAdapter adapter, System.String planId, System.DateTime planTag, System.Int16 mandant) {
			// Built from the key alone, so the delete carries no Timestamp.
			PpsSchichtplanItem entity = new PpsSchichtplanItem(planId, planTag, mandant);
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
