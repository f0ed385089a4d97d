using System;
using System.ComponentModel;

using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Entity class which represents the entity 'Mustervertrag'.<br/><br/>
	/// </summary>
	[Serializable]
	public class MustervertragItem : EntityItem
	{


		#region Class Member Declarations
		/// <summary>Member of the 'Mustervertragsnummer' entity field</summary>
		public const string MustervertragsnummerFieldID="Mustervertragsnummer";
		/// <summary>Member of the 'Mandant' entity field</summary>
		public const string MandantFieldID="Mandant";
		/// <summary>Member of the 'MustervertragsName' entity field</summary>
		public const string MustervertragsNameFieldID="MustervertragsName";
		/// <summary>Member of the 'MustervertragsBeschreibung' entity field</summary>
		public const string MustervertragsBeschreibungFieldID="MustervertragsBeschreibung";
		/// <summary>Member of the 'Ausfuehrungsintervall' entity field</summary>
		public const string AusfuehrungsintervallFieldID="Ausfuehrungsintervall";
		/// <summary>Member of the 'AusfuehrungsintervallTyp' entity field</summary>
		public const string AusfuehrungsintervallTypFieldID="AusfuehrungsintervallTyp";
		/// <summary>Member of the 'ErfassungDatum' entity field</summary>
		public const string ErfassungDatumFieldID="ErfassungDatum";
		/// <summary>Member of the 'ErfassungBenutzer' entity field</summary>
		public const string ErfassungBenutzerFieldID="ErfassungBenutzer";
		/// <summary>Member of the 'LetzteAenderungDatum' entity field</summary>
		public const string LetzteAenderungDatumFieldID="LetzteAenderungDatum";
		/// <summary>Member of the 'LetzteAenderungBenutzer' entity field</summary>
		public const string LetzteAenderungBenutzerFieldID="LetzteAenderungBenutzer";
		/// <summary>Member of the 'Timestamp' entity field</summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Constructors

		/// <summary>CTor</summary>
		public MustervertragItem() : base()
		{
		}

		/// <summary>CTor</summary>
		/// <param name="mustervertragsnummer"></param>
		/// <param name="mandant"></param>
		public MustervertragItem(Int32 mustervertragsnummer, Int16 mandant) : base()
		{
			// The key is a pair of number and Mandant; both are set at construction so the record
			// can be fetched, deleted or linked right away.
			this.Mustervertragsnummer = mustervertragsnummer;
			this.Mandant = mandant;
		}

		/// <summary>Copy CTor (used for cloning)</summary>
		/// <param name="source">source</param>
		public MustervertragItem(MustervertragItem source) : base()
		{
			// The clone keeps the source key, unlike MWMahnstapelItem whose copy clears its
			// number.
			base.Clone(source);
		}

		#endregion
		#region Entity Fields

		/// <summary>Gets or sets the Mustervertragsnummer field.</summary>
		public Int32 Mustervertragsnummer
		{
			get { return GetInt32(MustervertragsnummerFieldID); }
			set { this[MustervertragsnummerFieldID] = value; }
		}

		/// <summary>Gets or sets the Mandant field.</summary>
		public Int16 Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>Gets or sets the MustervertragsName field.</summary>
		public string MustervertragsName
		{
			get { return GetString(MustervertragsNameFieldID); }
			set { this[MustervertragsNameFieldID] = value; }
		}

		/// <summary>Gets or sets the MustervertragsBeschreibung field.</summary>
		public string MustervertragsBeschreibung
		{
			// Null means no description; MustervertragsBeschreibungValue below throws in that
			// case.
			get {return GetNullableString(MustervertragsBeschreibungFieldID);}
			set {this[MustervertragsBeschreibungFieldID] = value;}
		}

		/// <summary>Gets the value of the MustervertragsBeschreibung field if its value is not NULL. If its value is NULL the property will throw an exception.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public string MustervertragsBeschreibungValue
		{
			get {return GetString(MustervertragsBeschreibungFieldID);}
		}

		/// <summary>Gets or sets the Ausfuehrungsintervall field.</summary>
		public Int16 Ausfuehrungsintervall
		{
			get { return GetInt16(AusfuehrungsintervallFieldID); }
			set { this[AusfuehrungsintervallFieldID] = value; }
		}

		/// <summary>Gets or sets the AusfuehrungsintervallTyp field.</summary>
		public Int16 AusfuehrungsintervallTyp
		{
			get { return GetInt16(AusfuehrungsintervallTypFieldID); }
			set { this[AusfuehrungsintervallTypFieldID] = value; }
		}

		/// <summary>Gets or sets the ErfassungDatum field.</summary>
		public DateTime ErfassungDatum
		{
			get { return GetDateTime(ErfassungDatumFieldID); }
			set { this[ErfassungDatumFieldID] = value; }
		}

		/// <summary>Gets or sets the ErfassungBenutzer field.</summary>
		public string ErfassungBenutzer
		{
			get { return GetString(ErfassungBenutzerFieldID); }
			set { this[ErfassungBenutzerFieldID] = value; }
		}

		/// <summary>Gets or sets the LetzteAenderungDatum field.</summary>
		public DateTime? LetzteAenderungDatum
		{
			get {return GetNullableDateTime(LetzteAenderungDatumFieldID);}
			set {this[LetzteAenderungDatumFieldID] = value;}
		}

		/// <summary>Gets the value of the LetzteAenderungDatum field if its value is not NULL. If its value is NULL the property will throw an exception.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public DateTime LetzteAenderungDatumValue
		{
			get {return GetDateTime(LetzteAenderungDatumFieldID);}
		}

		/// <summary>Gets or sets the LetzteAenderungBenutzer field.</summary>
		public string LetzteAenderungBenutzer
		{
			get {return GetNullableString(LetzteAenderungBenutzerFieldID);}
			set {this[LetzteAenderungBenutzerFieldID] = value;}
		}

		/// <summary>Gets the value of the LetzteAenderungBenutzer field if its value is not NULL. If its value is NULL the property will throw an exception.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public string LetzteAenderungBenutzerValue
		{
			get {return GetString(LetzteAenderungBenutzerFieldID);}
		}

		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public byte[] Timestamp
		{
			// Row version used by the data layer; hidden from data binding so it is not edited by
			// hand.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion


		/// <summary>returns the type of this Entity instance</summary>
		public override Type EntityType
		{
			get { return typeof(MustervertragItem); }
		}

		#region RelatedEntityCollection references
		// <summary>Contains related entity collections which point to this entity.</summary>
		[TypeContainedAttribute(typeof(WdhVertragItem))]
		public WdhVertragSet RelatedWdhVertrag
		{
			get
			{
				// The child set is cached in the container under a fixed name, so repeated reads
				// return the same instance and keep unsaved changes.
				WdhVertragSet relatedCollection = (WdhVertragSet)Container.GetChild("RelatedWdhVertrag");
				if(relatedCollection == null)
				{
					// Loaded only on first access; a record not yet saved gets an empty set
					// instead of a query.
					relatedCollection = this.GetRelatedWdhVertrag();
					// Parent must be set before the set is used so new child records receive this
					// template's key through UpdateConstrainedData.
					relatedCollection.Parent = this;
					Container.AddChild("RelatedWdhVertrag",relatedCollection);
				}
				return relatedCollection;
			}
		}

		#endregion


		#region Create Methods
		/// <summary>Creates a new Entity based on the given adapter and the specified values</summary>
		/// <param name="adapter">The adapter used to create the entity</param>
		/// <param name="mustervertragsnummer">mustervertragsnummer</param>
		/// <param name="mandant">mandant</param>
		public static MustervertragItem Create(IEntityAdapter adapter, Int32 mustervertragsnummer, Int16 mandant)
		{
			// Builds the record in memory with its key and adapter; nothing is saved here.
			return new MustervertragItem(mustervertragsnummer, mandant) { Adapter = adapter};
		}
		#endregion

		#region Fetch methods
		/// <summary>Fetches a single Entity from the database or an existing one, if it's present in the adapter.</summary>
		/// <param name="adapter">The adapter used to fetch the entity.</param>
		/// <param name="mustervertragsnummer">mustervertragsnummer</param>
		/// <param name="mandant">mandant</param>
		public static MustervertragItem Fetch(IEntityAdapter adapter, Int32 mustervertragsnummer, Int16 mandant)
		{
			// Defaults to the committed snapshot.
			return Fetch(adapter, mustervertragsnummer, mandant, false);
		}

		/// <summary>Fetches a single Entity from the database or an existing one, if it's present in the adapter.</summary>
		/// <param name="adapter">The adapter used to fetch the entity.</param>
		/// <param name="mustervertragsnummer">mustervertragsnummer</param>
		/// <param name="mandant">mandant</param>
		/// <param name="uncommittedSnapshot">in case the parameter is true the query will return the uncommittedSnapshot, otherwise the committedSnapshot</param>
		public static MustervertragItem Fetch(IEntityAdapter adapter, Int32 mustervertragsnummer, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// Both key parts are required; a query without the full key makes the single-record
			// fetch throw.
			parameters.AddClauseParameter(MustervertragsnummerFieldID, mustervertragsnummer);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>Fetches a single Entity from the database or an existing one, if it's present in the adapter.</summary>
		/// <param name="adapter">The adapter.</param>
		/// <param name="parameters">Querying parameters (needs to point at the pk, otherwise an exception is thrown).</param>
		public static MustervertragItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<MustervertragItem>(parameters);
		}
		#endregion

		/// <summary>Deletes the Entity from the database</summary>
		/// <param name="adapter">The adapter used to delete the entity</param>
		/// <param name="mustervertragsnummer">mustervertragsnummer</param>
		/// <param name="mandant">mandant</param>
		public static bool Delete(IEntityAdapter adapter, Int32 mustervertragsnummer, Int16 mandant)
		{
			MustervertragItem entityToDelete = new MustervertragItem(mustervertragsnummer, mandant);

			// Returns false on failure instead of throwing.
			return adapter.TryDelete(entityToDelete).IsSucceeded;
		}

		/// <summary>Gets all related WdhVertrag for this Mustervertrag.</summary>
		public WdhVertragSet GetRelatedWdhVertrag()
		{
			// A record in the New state has no row yet, so no child can point at it and the
			// query is skipped.
			if(this.State == EntityDataState.New)
			{
				return new WdhVertragSet();
			}

			// Child contracts are matched on the template number and Mandant, the same pair as
			// this record's key.
			return WdhVertragSet.Fetch(this.Adapter, this.Mustervertragsnummer, this.Mandant, false);
		}

		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			// Only WdhVertragItem children are linked; any other child type is left unchanged.
			if(typeof(WdhVertragItem).IsInstanceOfType(childEntity))
			{
				((WdhVertragItem)childEntity).Mustervertragsnummer = this.Mustervertragsnummer;
				((WdhVertragItem)childEntity).Mandant = this.Mandant;
				// Copying both key fields keeps each child's foreign key in step with this
				// template, including after its key changes.
				return;
			}
		}
	}
}
