using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>Auto generated entity item implementation of the Entity 'SMLKlassenZuordnung'.</summary>
	/// <remarks>Dont't change the content of the file, regeneration overwrites all changes</remarks>
	[Serializable()]
	public class SMLKlassenZuordnungItem : EntityItem
	{
		#region Class Constants

		/// <summary>
		/// The field ID constants are the keys for both property storage and query clauses.
		/// Changing a value breaks reads, writes and fetches of that field together.
		/// </summary>
		public const string ClassValueFieldID = "Class";
		public const string KlasseFieldID = "Klasse";
		public const string ZuordnungFieldID = "Zuordnung";
		public const string MandantFieldID = "Mandant";
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#region Constructors

		/// <summary>Auto generated default constructor.</summary>
		public SMLKlassenZuordnungItem(): 
				base()
		{}

		/// <summary>Auto generated contructor using database generated attributes.</summary>
		public SMLKlassenZuordnungItem(string classValue, string klasse, string zuordnung, short mandant):
				this()
		{
			// These four values together identify one assignment row. Create, Fetch and Delete all
			// rely on this same set of key fields.
			ClassValue = classValue;
			Klasse = klasse;
			Zuordnung = zuordnung;
			Mandant = mandant;
		
		}

		/// <summary>Auto generated copy contructor.</summary>
		public SMLKlassenZuordnungItem(SMLKlassenZuordnungItem source)
		{
			// Clone copies the whole state of the source, key fields included. The copy therefore
			// points at the same row as the source.
			Clone(source);
		}

		#endregion

		#region Public Properties

		/// <summary>Accessor for field Class</summary>
		public string ClassValue
		{
    		get { return GetString(ClassValueFieldID); }
			set { this[ClassValueFieldID] = value; }
		}

		/// <summary>Accessor for field Klasse</summary>
		public string Klasse
		{
    		get { return GetString(KlasseFieldID); }
			set { this[KlasseFieldID] = value; }
		}

		/// <summary>Accessor for field Zuordnung</summary>
		public string Zuordnung
		{
    		get { return GetString(ZuordnungFieldID); }
			set { this[ZuordnungFieldID] = value; }
		}

		/// <summary>Accessor for field Mandant</summary>
		public short Mandant
		{
    		get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>Accessor for not visible field Timestamp</summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
    		// Timestamp is hidden from data binding and property grids, so it does not appear as
    		// an editable column.
    		get { return GetBytes(TimestampFieldID); }
    		set { this[TimestampFieldID] = value; }
		}

		#endregion

		#region Public Overrides Properties

		/// <summary>Concrete type definition property. Return type is EntityItem.EntityType</summary>
		public override Type EntityType
		{
			get { return typeof(SMLKlassenZuordnungItem); }
		}

		#endregion

		#region Related Sets and Items

		#endregion

		#region Creation/Fetch methods

		/// <summary>Auto generated Create method</summary>
		public static SMLKlassenZuordnungItem Create(IEntityAdapter adapter, string classValue, string klasse, string zuordnung, short mandant)
		{
			// Only Create attaches the adapter. An item built with the constructor alone has no
			// adapter set here.
			return new SMLKlassenZuordnungItem(classValue, klasse, zuordnung, mandant) { Adapter = adapter};
		}

		/// <summary>Auto generated fetch item method</summary>
		public static SMLKlassenZuordnungItem Fetch(IEntityAdapter adapter, string classValue, string klasse, string zuordnung, short mandant)
		{
			// Passing false means this overload never reads uncommitted data.
			return Fetch(adapter, classValue, klasse, zuordnung, mandant, false);
		}

		/// <summary>Auto generated fetch item snapshot method</summary>
		public static SMLKlassenZuordnungItem Fetch(IEntityAdapter adapter, string classValue, string klasse, string zuordnung, short mandant, bool uncommittedSnapshot)
		{
			// Every key field becomes an equality clause, so the lookup targets one row. What
			// comes back when nothing matches depends on adapter.Fetch.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ClassValueFieldID, classValue);
			parameters.AddClauseParameter(KlasseFieldID, klasse);
			parameters.AddClauseParameter(ZuordnungFieldID, zuordnung);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>Auto generated fetch entity method using parameter list.</summary>
		public static SMLKlassenZuordnungItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<SMLKlassenZuordnungItem>(parameters); 
		}

		/// <summary>Auto generated delete entity method.</summary>
		public static bool Delete(IEntityAdapter adapter, string classValue, string klasse, string zuordnung, short mandant)
		{
			// The delete target is built from key values only and is never loaded first. Non-key
			// fields stay unset.
			SMLKlassenZuordnungItem entity = new SMLKlassenZuordnungItem(classValue, klasse, zuordnung, mandant);
			// A failed delete is reported as false rather than passed on to the caller.
			return adapter.TryDelete(entity).IsSucceeded;
		}
		#endregion

		#region Internal Auto-Update methods

		/// <summary>Auto generated update method for all constrained attributes on related entities after child entity update.</summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion

	}
}
