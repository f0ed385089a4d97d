using System;
using System.Security.Permissions;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main {
	/// <summary>
	/// Represents an instance of <see cref="PpsSeriennummernZuordnungItem"/>.
	/// </summary>
	[Serializable]
	public class PpsSeriennummernZuordnungItem : EntityItem {
		#region Constants

		/// <summary>
		/// Represents the <see cref="ArtikelnummerParent"/> field ID.
		/// </summary>
		public const string ArtikelnummerParentFieldID = "ArtikelnummerParent";
		/// <summary>
		/// Represents the <see cref="AuspraegungIdParent"/> field ID.
		/// </summary>
		public const string AuspraegungIdParentFieldID = "AuspraegungIdParent";
		/// <summary>
		/// Represents the <see cref="SerienNrParent"/> field ID.
		/// </summary>
		public const string SerienNrParentFieldID = "SerienNrParent";
		/// <summary>
		/// Represents the <see cref="BelIDFa"/> field ID.
		/// </summary>
		public const string BelIDFaFieldID = "BelIDFa";
		/// <summary>
		/// Represents the <see cref="Mandant"/> field ID.
		/// </summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// Represents the <see cref="ArtikelnummerChild"/> field ID.
		/// </summary>
		public const string ArtikelnummerChildFieldID = "ArtikelnummerChild";
		/// <summary>
		/// Represents the <see cref="AuspraegungIdChild"/> field ID.
		/// </summary>
		public const string AuspraegungIdChildFieldID = "AuspraegungIdChild";
		/// <summary>
		/// Represents the <see cref="SerienNrChild"/> field ID.
		/// </summary>
		public const string SerienNrChildFieldID = "SerienNrChild";
		/// <summary>
		/// Represents the <see cref="Timestamp"/> field ID.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsSeriennummernZuordnungItem"/> class.
		/// </summary>
		public PpsSeriennummernZuordnungItem() {}

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsSeriennummernZuordnungItem"/> class.
		/// </summary>
		/// <param name="artikelnummerParent">Part of unique identifier.</param>
		/// <param name="auspraegungIdParent">Part of unique identifier.</param>
		/// <param name="serienNrParent">Part of unique identifier.</param>
		/// <param name="belIDFa">Part of unique identifier.</param>
		/// <param name="mandant">Part of unique identifier.</param>
		/// <param name="artikelnummerChild">Part of unique identifier.</param>
		/// <param name="auspraegungIdChild">Part of unique identifier.</param>
		/// <param name="serienNrChild">Part of unique identifier.</param>
		public PpsSeriennummernZuordnungItem(System.String artikelnummerParent, System.Int32 auspraegungIdParent, System.String serienNrParent, System.Int32 belIDFa, System.Int16 mandant, System.String artikelnummerChild, System.Int32 auspraegungIdChild, System.String serienNrChild) {
			// All eight fields form the key: parent article, variant and serial number, the
			// BelIDFa value, the client, and the child article, variant and serial number. One
			// parent serial can therefore have many child rows, and the same pair under another
			// BelIDFa is a separate row.
			this.ArtikelnummerParent = artikelnummerParent;
			// The variant IDs are Int32 key parts. Zero is a valid value and is compared like any
			// other.
			this.AuspraegungIdParent = auspraegungIdParent;
			this.SerienNrParent = serienNrParent;
			this.BelIDFa = belIDFa;
			this.Mandant = mandant;
			this.ArtikelnummerChild = artikelnummerChild;
			this.AuspraegungIdChild = auspraegungIdChild;
			this.SerienNrChild = serienNrChild;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsSeriennummernZuordnungItem"/> class.
		/// </summary>
		/// <param name="source">Instance to clone values from.</param>
		public PpsSeriennummernZuordnungItem(PpsSeriennummernZuordnungItem source) {
			// Copies all values, including the Timestamp, from the source.
			base.Clone(source);
		}

		#endregion

		#region Properties

		/// <summary>
		/// Gets the <see cref="PpsSeriennummernZuordnungItem"/> ArtikelnummerParent.
		/// </summary>
		public System.String ArtikelnummerParent {
			// Every field except the Timestamp is a key field and non-nullable. No Value twins
			// exist in this class.
			get { return this.GetString(ArtikelnummerParentFieldID); }
			set { this[ArtikelnummerParentFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsSeriennummernZuordnungItem"/> AuspraegungIdParent.
		/// </summary>
		public System.Int32 AuspraegungIdParent {
			get { return this.GetInt32(AuspraegungIdParentFieldID); }
			set { this[AuspraegungIdParentFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsSeriennummernZuordnungItem"/> SerienNrParent.
		/// </summary>
		public System.String SerienNrParent {
			// The serial numbers are strings and are compared as text in the key.
			get { return this.GetString(SerienNrParentFieldID); }
			set { this[SerienNrParentFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsSeriennummernZuordnungItem"/> BelIDFa.
		/// </summary>
		public System.Int32 BelIDFa {
			// The purpose of BelIDFa is not shown here. It is an Int32 key part and must be given
			// for every lookup.
			get { return this.GetInt32(BelIDFaFieldID); }
			set { this[BelIDFaFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsSeriennummernZuordnungItem"/> Mandant.
		/// </summary>
		public System.Int16 Mandant {
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsSeriennummernZuordnungItem"/> ArtikelnummerChild.
		/// </summary>
		public System.String ArtikelnummerChild {
			get { return this.GetString(ArtikelnummerChildFieldID); }
			set { this[ArtikelnummerChildFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsSeriennummernZuordnungItem"/> AuspraegungIdChild.
		/// </summary>
		public System.Int32 AuspraegungIdChild {
			get { return this.GetInt32(AuspraegungIdChildFieldID); }
			set { this[AuspraegungIdChildFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsSeriennummernZuordnungItem"/> SerienNrChild.
		/// </summary>
		public System.String SerienNrChild {
			get { return this.GetString(SerienNrChildFieldID); }
			set { this[SerienNrChildFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets a <see cref="PpsSeriennummernZuordnungItem"/> Timestamp.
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
			get { return typeof(PpsSeriennummernZuordnungItem); }
		}

		#endregion

		#region Methods

		/// <summary>
		/// Creates a new instance of <see cref="PpsSeriennummernZuordnungItem"/>.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="artikelnummerParent">Part of unique identifier.</param>
		/// <param name="auspraegungIdParent">Part of unique identifier.</param>
		/// <param name="serienNrParent">Part of unique identifier.</param>
		/// <param name="belIDFa">Part of unique identifier.</param>
		/// <param name="mandant">Part of unique identifier.</param>
		/// <param name="artikelnummerChild">Part of unique identifier.</param>
		/// <param name="auspraegungIdChild">Part of unique identifier.</param>
		/// <param name="serienNrChild">Part of unique identifier.</param>
		/// <returns>An instance of <see cref="PpsSeriennummernZuordnungItem"/>.</returns>
		public static PpsSeriennummernZuordnungItem Create(IEntityAdapter adapter, System.String artikelnummerParent, System.Int32 auspraegungIdParent, System.String serienNrParent, System.Int32 belIDFa, System.Int16 mandant, System.String artikelnummerChild, System.Int32 auspraegungIdChild, System.String serienNrChild) {
			// Creates the entity in memory only. Nothing is written until it is saved through the
			// adapter.
			PpsSeriennummernZuordnungItem entity = new PpsSeriennummernZuordnungItem(artikelnummerParent, auspraegungIdParent, serienNrParent, belIDFa, mandant, artikelnummerChild, auspraegungIdChild, serienNrChild);
			entity.Adapter = adapter;
			return entity;
		}

		/// <summary>
		/// Fetches an item from the database.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="artikelnummerParent">Part of unique identifier.</param>
		/// <param name="auspraegungIdParent">Part of unique identifier.</param>
		/// <param name="serienNrParent">Part of unique identifier.</param>
		/// <param name="belIDFa">Part of unique identifier.</param>
		/// <param name="mandant">Part of unique identifier.</param>
		/// <param name="artikelnummerChild">Part of unique identifier.</param>
		/// <param name="auspraegungIdChild">Part of unique identifier.</param>
		/// <param name="serienNrChild">Part of unique identifier.</param>
		/// <returns>An instance of <see cref="PpsSeriennummernZuordnungItem"/></returns>
		public static PpsSeriennummernZuordnungItem Fetch(IEntityAdapter adapter, System.String artikelnummerParent, System.Int32 auspraegungIdParent, System.String serienNrParent, System.Int32 belIDFa, System.Int16 mandant, System.String artikelnummerChild, System.Int32 auspraegungIdChild, System.String serienNrChild) {
			// Defaults to a committed read. All eight key values are needed, since no partial-key
			// overload exists.
			return PpsSeriennummernZuordnungItem.Fetch(adapter, artikelnummerParent, auspraegungIdParent, serienNrParent, belIDFa, mandant, artikelnummerChild, auspraegungIdChild, serienNrChild, false);
		}

		/// <summary>
		/// Fetches an item from the database.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="artikelnummerParent">Part of unique identifier.</param>
		/// <param name="auspraegungIdParent">Part of unique identifier.</param>
		/// <param name="serienNrParent">Part of unique identifier.</param>
		/// <param name="belIDFa">Part of unique identifier.</param>
		/// <param name="mandant">Part of unique identifier.</param>
		/// <param name="artikelnummerChild">Part of unique identifier.</param>
		/// <param name="auspraegungIdChild">Part of unique identifier.</param>
		/// <param name="serienNrChild">Part of unique identifier.</param>
		/// <returns>An instance of <see cref="PpsSeriennummernZuordnungItem"/></returns>
		public static PpsSeriennummernZuordnungItem Fetch(IEntityAdapter adapter, System.String artikelnummerParent, System.Int32 auspraegungIdParent, System.String serienNrParent, System.Int32 belIDFa, System.Int16 mandant, System.String artikelnummerChild, System.Int32 auspraegungIdChild, System.String serienNrChild, bool uncommittedSnapshot) {
			// The order of the clauses follows the constructor. Each key field appears exactly
			// once, so at most one row matches.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Changing the key means changing this list, the constructor, Create and Delete
			// together.
			parameters.AddClauseParameter(ArtikelnummerParentFieldID, artikelnummerParent);
			parameters.AddClauseParameter(AuspraegungIdParentFieldID, auspraegungIdParent);
			parameters.AddClauseParameter(SerienNrParentFieldID, serienNrParent);
			parameters.AddClauseParameter(BelIDFaFieldID, belIDFa);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(ArtikelnummerChildFieldID, artikelnummerChild);
			parameters.AddClauseParameter(AuspraegungIdChildFieldID, auspraegungIdChild);
			parameters.AddClauseParameter(SerienNrChildFieldID, serienNrChild);

			return PpsSeriennummernZuordnungItem.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches an item from the database.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="parameters">List of parameters used to extend the Fetch operation.</param>
		/// <returns>An instance of <see cref="PpsSeriennummernZuordnungItem"/></returns>
		public static PpsSeriennummernZuordnungItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			// Shared endpoint. A fetch by parent alone must pass its own parameter list here.
			return adapter.Fetch<PpsSeriennummernZuordnungItem>(parameters);
		}

		/// <summary>
		/// Deletes a <see cref="PpsSeriennummernZuordnungItem"/> instance from database.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="artikelnummerParent">Part of unique identifier.</param>
		/// <param name="auspraegungIdParent">Part of unique identifier.</param>
		/// <param name="serienNrParent">Part of unique identifier.</param>
		/// <param name="belIDFa">Part of unique identifier.</param>
		/// <param name="mandant">Part of unique identifier.</param>
		/// <param name="artikelnummerChild">Part of unique identifier.</param>
		/// <param name="auspraegungIdChild">Part of unique identifier.</param>
		/// <param name="serienNrChild">Part of unique identifier.</param>
		/// <returns>true if operation could be completed, otherwise false.</returns>
		public static bool Delete(IEntityAdapter adapter, System.String artikelnummerParent, System.Int32 auspraegungIdParent, System.String serienNrParent, System.Int32 belIDFa, System.Int16 mandant, System.String artikelnummerChild, System.Int32 auspraegungIdChild, System.String serienNrChild) {
			// Built from the full key without fetching, so the delete carries no Timestamp.
			PpsSeriennummernZuordnungItem entity = new PpsSeriennummernZuordnungItem(artikelnummerParent, auspraegungIdParent, serienNrParent, belIDFa, mandant, artikelnummerChild, auspraegungIdChild, serienNrChild);
			// Returns false on failure instead of throwing. Callers must check the result.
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
