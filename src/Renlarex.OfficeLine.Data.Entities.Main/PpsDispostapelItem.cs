using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This is an generated entity class for entity PpsDispostapel of domain OfficeLine. Do not change manually!
	/// </summary>
	[Serializable]
	public class PpsDispostapelItem : EntityItem
	{
		/// <summary>
		/// The identifier of the property Stapelkennung. This field is defined as mandatory (not null).
		/// </summary>
		public const string StapelkennungFieldID = "Stapelkennung";

		/// <summary>
		/// The identifier of the property Mandant. This field is defined as mandatory (not null).
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// The identifier of the property Dispowoche.
		/// </summary>
		public const string DispowocheFieldID = "Dispowoche";

		/// <summary>
		/// The identifier of the property Dispotermin.
		/// </summary>
		public const string DispoterminFieldID = "Dispotermin";

		/// <summary>
		/// The identifier of the property Terminierung.
		/// </summary>
		public const string TerminierungFieldID = "Terminierung";

		/// <summary>
		/// The identifier of the property MindestmengeCheck. This field is defined as mandatory (not null).
		/// </summary>
		public const string MindestmengeCheckFieldID = "MindestmengeCheck";

		/// <summary>
		/// The identifier of the property Timestamp.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		
		/// <summary>
		/// The default constructor.
		/// </summary>
		public PpsDispostapelItem()
		{
		}

		/// <summary>
		/// Constructor for key fields (used if key is not autocreated).
		/// </summary>
		public PpsDispostapelItem(System.String stapelkennung, System.Int16 mandant)
		{
			// The key is the string Stapelkennung together with Mandant.
			this.Stapelkennung = stapelkennung;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Constructor used to clone the item.
		/// </summary>
		public PpsDispostapelItem(PpsDispostapelItem source)
		{
			// Unlike the change entities, the clone keeps the full key, so saving it as a new row
			// would collide with the source's key.
			this.Clone(source);
		}


		/// <summary>
		/// Property  for field Stapelkennung. This value has to be set.
		/// </summary>
		public System.String Stapelkennung
		{
			get
			{
				return GetString(StapelkennungFieldID);
			}
			set
			{
				this[StapelkennungFieldID] = value;
			}
		}

		/// <summary>
		/// Property  for field Mandant. This value has to be set.
		/// </summary>
		public System.Int16 Mandant
		{
			get
			{
				return GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}

		/// <summary>
		/// Property  for field Dispowoche.
		/// </summary>
		public System.Int32? Dispowoche
		{
			get
			{
				return GetNullableInt32(DispowocheFieldID);
			}
			set
			{
				this[DispowocheFieldID] = value;
			}
		}

		/// <summary>
		/// Readonly property for not hidden binding data of Dispowoche.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int32 DispowocheValue
		{
			get
			{
				// For a null field this non-nullable read cannot return null; use Dispowoche to
				// tell null apart.
				return GetInt32(DispowocheFieldID);
			}
		}

		/// <summary>
		/// Property  for field Dispotermin.
		/// </summary>
		public System.DateTime? Dispotermin
		{
			get
			{
				return GetNullableDateTime(DispoterminFieldID);
			}
			set
			{
				this[DispoterminFieldID] = value;
			}
		}

		/// <summary>
		/// Readonly property for not hidden binding data of Dispotermin.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.DateTime DispoterminValue
		{
			get
			{
				// For a null field this non-nullable read cannot return null; use Dispotermin to
				// tell null apart.
				return GetDateTime(DispoterminFieldID);
			}
		}

		/// <summary>
		/// Property  for field Terminierung.
		/// </summary>
		public System.Int16? Terminierung
		{
			get
			{
				return GetNullableInt16(TerminierungFieldID);
			}
			set
			{
				this[TerminierungFieldID] = value;
			}
		}

		/// <summary>
		/// Readonly property for not hidden binding data of Terminierung.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int16 TerminierungValue
		{
			get
			{
				return GetInt16(TerminierungFieldID);
			}
		}

		/// <summary>
		/// Property  for field MindestmengeCheck. This value has to be set.
		/// </summary>
		public System.Boolean MindestmengeCheck
		{
			get
			{
				// Any nonzero stored value reads as true.
				return Convert.ToBoolean(GetInt16(MindestmengeCheckFieldID));
			}
			set
			{
				// True is stored as -1 and false as 0.
				if (value)
					this[MindestmengeCheckFieldID] = (short)-1;
				else
					this[MindestmengeCheckFieldID] = (short)0;
			}
		}

		/// <summary>
		/// Property  for field Timestamp.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Byte[] Timestamp
		{
			get
			{
				return GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}

		#region Relation properties
		/// <summary>
		/// The Entity type for this entity.
		/// </summary>
		public override System.Type EntityType
		{
			get { return typeof(PpsDispostapelItem); }
		}

		#endregion

		#region Create, Fetch and Delete

		/// <summary>
		/// Create an entity of type PpsDispostapelItem and initializes the entity (mandant aware).
		/// </summary>
		public static PpsDispostapelItem Create(IEntityAdapter adapter, System.String stapelkennung, System.Int16 mandant)
		{
			// This item was created and not fetched from the database!
			return new PpsDispostapelItem(stapelkennung, mandant) { Adapter = adapter };
		}

		#region Fetch
		/// <summary>
		/// Fetches a single entity of type PpsDispostapelItem from the database.
		/// </summary>
		public static PpsDispostapelItem Fetch(IEntityAdapter adapter, System.String stapelkennung, System.Int16 mandant)
		{
			return Fetch(adapter, stapelkennung, mandant, false);
		}

		/// <summary>
		/// Fetches a single entity of type PpsDispostapelItem from the database.
		/// </summary>
		public static PpsDispostapelItem Fetch(IEntityAdapter adapter, System.String stapelkennung, System.Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The string key is passed as given, so whether matching is exact or case-insensitive
			// is up to the database.
			parameters.AddClauseParameter(StapelkennungFieldID, stapelkennung);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches a single entity of type PpsDispostapelItem by using query parameters for filter and sort.
		/// </summary>
		public static PpsDispostapelItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsDispostapelItem>(parameters);
		}
		#endregion Fetch

		#region Delete
		/// <summary>
		/// Deletes an entity of type PpsDispostapelItem from the database and returns whether the deletion succeeded.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, System.String stapelkennung, System.Int16 mandant)
		{
			// A key-only item is enough for the adapter to delete by key.
			var entity = new PpsDispostapelItem(stapelkennung, mandant);
			// Failure is returned as false rather than thrown.
			return adapter.TryDelete(entity).IsSucceeded;
		}
		#endregion Delete
		#endregion Create, Fetch and Delete

		#region Relation methods
		#endregion

		/// <summary>
		/// Updates the values of an child item after the current item has changed.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	} // class PpsDispostapelItem
} // namespace
