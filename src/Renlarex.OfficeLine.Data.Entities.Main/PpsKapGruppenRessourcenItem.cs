#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.Collections.Generic;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core.ComponentModel;


	/// <summary>
	/// Represents Item of entity <see cref="PpsKapGruppenRessourcenItem"/>. 
	/// </summary>
	[Serializable]
	public class PpsKapGruppenRessourcenItem : EntityItem
	{


		#region Constants

		/// <summary>
		/// Represents the name of the field <see cref="Mandant"/>.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// Represents the name of the field <see cref="RessourceTyp"/>.
		/// </summary>
		public const string RessourceTypFieldID = "RessourceTyp";

		/// <summary>
		/// Represents the name of the field <see cref="RessourceNummer"/>.
		/// </summary>
		public const string RessourceNummerFieldID = "RessourceNummer";

		/// <summary>
		/// Represents the name of the field <see cref="KapGruppe"/>.
		/// </summary>
		public const string KapGruppeFieldID = "KapGruppe";
		
		/// <summary>
		/// Represents the name of the field <see cref="IstDefaultRessource"/>.
		/// </summary>
		public const string IstDefaultRessourceFieldID = "IstDefaultRessource";
		
		/// <summary>
		/// Represents the name of the field <see cref="Position"/>.
		/// </summary>
		public const string PositionFieldID = "Position";
		
		/// <summary>
		/// Represents the name of the field <see cref="Timestamp"/>.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		
		#endregion Constants
	
	
		#region Constructors
		
		/// <summary>
		/// Initializes a new instance of the <see cref="PpsKapGruppenRessourcenItem"/> class.
		/// </summary>
		public PpsKapGruppenRessourcenItem(): base()
		{
		}
		
		/// <summary>
		/// Initializes a new instance of the <see cref="PpsKapGruppenRessourcenItem"/> class.
		/// </summary>
		/// <param name="mandant">Value for field <see cref="Mandant"/>.</param>
		/// <param name="ressourceTyp">Value for field <see cref="RessourceTyp"/>.</param>
		/// <param name="ressourceNummer">Value for field <see cref="RessourceNummer"/>.</param>
		/// <param name="kapGruppe">Value for field <see cref="KapGruppe"/>.</param>
		public PpsKapGruppenRessourcenItem(short mandant, short ressourceTyp, string ressourceNummer, string kapGruppe): this()
		{
			// All four key fields are set, so one resource may appear in several capacity groups
			// and one group may hold several resources.
			this.Mandant = mandant;
			this.RessourceTyp = ressourceTyp;
			this.RessourceNummer = ressourceNummer;
			this.KapGruppe = kapGruppe;
		}
		
		/// <summary>
		/// Initializes a new instance of the <see cref="PpsKapGruppenRessourcenItem"/> class.
		/// </summary>
		/// <param name="source">Entity to create copy from.</param>
		public PpsKapGruppenRessourcenItem(PpsKapGruppenRessourcenItem source)
		{
			// Copies field values from the source item into this new instance.
			this.Clone(source);
		}
		
		#endregion Constructors
		
		
		#region Properties
		
		/// <summary>
		/// Gets or sets the value of the field <c>Mandant</c>.
		/// </summary>
		public short Mandant 
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = (short)value; }
		}
		
		
		/// <summary>
		/// Gets or sets the value of the field <c>RessourceTyp</c>.
		/// </summary>
		public short RessourceTyp 
		{
			get { return GetInt16(RessourceTypFieldID); }
			set { this[RessourceTypFieldID] = (short)value; }
		}
		
		
		/// <summary>
		/// Gets or sets the value of the field <c>RessourceNummer</c>.
		/// </summary>
		public string RessourceNummer 
		{
			// RessourceNummer and KapGruppe are key fields read with GetString, not nullable
			// accessors.
			get { return GetString(RessourceNummerFieldID); }
			set { this[RessourceNummerFieldID] = value; }
		}
		
		
		/// <summary>
		/// Gets or sets the value of the field <c>KapGruppe</c>.
		/// </summary>
		public string KapGruppe 
		{
			get { return GetString(KapGruppeFieldID); }
			set { this[KapGruppeFieldID] = value; }
		}
		
		
		/// <summary>
		/// Gets or sets the value of the field <c>IstDefaultRessource</c>.
		/// </summary>
		public bool IstDefaultRessource
		{
			// Non-zero reads as true, so a stored -1 or 1 both mean default resource.
			get { return Convert.ToBoolean(GetInt16(IstDefaultRessourceFieldID)); }
			set {
				// True is stored as -1 and false as 0, following the same convention as the Aktiv
				// flags.
				if (value) {
					this[IstDefaultRessourceFieldID] = (short)-1;
				} else {
					this[IstDefaultRessourceFieldID] = (short)0;
				}
			}
		}
		
		/// <summary>
		/// Gets or sets the value of the field <c>Position</c>.
		/// </summary>
		public Nullable<Int16> Position 
		{
			// Position may be absent; null stays null here, while PositionValue reads the same
			// field as a plain Int16.
			get { return GetNullableInt16(PositionFieldID); }
			set { this[PositionFieldID] = value; }
		}
		

		/// <summary>
		/// Gets the value of the field <c>Position</c>.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public Int16 PositionValue 
		{
			// Non-nullable reader for Position, for callers that do not handle null.
			get { return GetInt16(PositionFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value of the field <c>Timestamp</c>.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp 
		{
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		

		/// <summary>
		/// Gets the type of the entity this item represents.
		/// </summary>
		public override Type EntityType {
			get { return typeof(PpsKapGruppenRessourcenItem); }
		}
		
		#endregion Properties
	
	
		#region Methods
		
		#region Create Methods
		
		/// <summary>
		/// Creates new instance of <see cref="PpsKapGruppenRessourcenItem"/>.
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="mandant">Value for field <see cref="Mandant"/>.</param>
		/// <param name="ressourceTyp">Value for field <see cref="RessourceTyp"/>.</param>
		/// <param name="ressourceNummer">Value for field <see cref="RessourceNummer"/>.</param>
		/// <param name="kapGruppe">Value for field <see cref="KapGruppe"/>.</param>
		/// <returns>Returns newly created instance of <see cref="PpsKapGruppenRessourcenItem"/>.</returns>
		public static PpsKapGruppenRessourcenItem Create(IEntityAdapter adapter, short mandant, short ressourceTyp, string ressourceNummer, string kapGruppe)
		{
			// Builds the item with its full four-part key and binds it to the adapter; it is not
			// saved until the adapter persists it.
			PpsKapGruppenRessourcenItem item = new PpsKapGruppenRessourcenItem(mandant, ressourceTyp, ressourceNummer, kapGruppe);
			item.Adapter = adapter;
			return item;
		}
		
		#endregion Create Methods
		
		
		#region Fetch Methods
		
		/// <summary>
		/// Fetches the <see cref="PpsKapGruppenRessourcenItem"/> with the specified key.
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="mandant">Value for field <see cref="Mandant"/>.</param>
		/// <param name="ressourceTyp">Value for field <see cref="RessourceTyp"/>.</param>
		/// <param name="ressourceNummer">Value for field <see cref="RessourceNummer"/>.</param>
		/// <param name="kapGruppe">Value for field <see cref="KapGruppe"/>.</param>
		/// <returns>Instance of <see cref="PpsKapGruppenRessourcenItem"/> or null, if source row not found.</returns>
		public static PpsKapGruppenRessourcenItem Fetch(IEntityAdapter adapter, short mandant, short ressourceTyp, string ressourceNummer, string kapGruppe)
		{
			// Defaults to a read that honours locks.
			return Fetch(adapter, mandant, ressourceTyp, ressourceNummer, kapGruppe, false);
		}
	
		/// <summary>
		/// Fetches the <see cref="PpsKapGruppenRessourcenItem"/> with the specified key.
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="mandant">Value for field <see cref="Mandant"/>.</param>
		/// <param name="ressourceTyp">Value for field <see cref="RessourceTyp"/>.</param>
		/// <param name="ressourceNummer">Value for field <see cref="RessourceNummer"/>.</param>
		/// <param name="kapGruppe">Value for field <see cref="KapGruppe"/>.</param>
		/// <param name="uncommittedSnapshot">Set this to true to ignore any locks.</param>		/// <returns>Instance of <see cref="PpsKapGruppenRessourcenItem"/> or null, if source row not found.</returns>
		public static PpsKapGruppenRessourcenItem Fetch(IEntityAdapter adapter, short mandant, short ressourceTyp, string ressourceNummer, string kapGruppe, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			
			// True makes the read ignore locks, so uncommitted changes may be returned.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// All four key parts are added, so a lookup without the capacity group does not go
			// through this overload.
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(RessourceTypFieldID, ressourceTyp);
			parameters.AddClauseParameter(RessourceNummerFieldID, ressourceNummer);
			parameters.AddClauseParameter(KapGruppeFieldID, kapGruppe);
			
			return Fetch(adapter, parameters);
		}
	
		/// <summary>
		/// Fetch the <see cref="PpsKapGruppenRessourcenItem"/> with the specified parameters.
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="parameters">List of query parameters.</param>
		/// <returns>Instance of <see cref="PpsKapGruppenRessourcenItem"/> or null, if source row not found.</returns>
		public static PpsKapGruppenRessourcenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Returns null when no row matches.
			return adapter.Fetch<PpsKapGruppenRessourcenItem>(parameters);	
		}
		
		#endregion Fetch Methods
	
		
		#region Delete Methods
		
		/// <summary>
		/// Tries to delete <see cref="PpsKapGruppenRessourcenItem"/> with the specified key.
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="mandant">Value for field <see cref="Mandant"/>.</param>
		/// <param name="ressourceTyp">Value for field <see cref="RessourceTyp"/>.</param>
		/// <param name="ressourceNummer">Value for field <see cref="RessourceNummer"/>.</param>
		/// <param name="kapGruppe">Value for field <see cref="KapGruppe"/>.</param>
		/// <returns>
		/// <c>true</c> if source row was successfully deleted, <c>false</c> otherwise.
		/// </returns>
		public static bool Delete(IEntityAdapter adapter, short mandant, short ressourceTyp, string ressourceNummer, string kapGruppe)
		{
			// A key-only item is enough for TryDelete to locate the row.
			PpsKapGruppenRessourcenItem currentItem = new PpsKapGruppenRessourcenItem(mandant, ressourceTyp, ressourceNummer, kapGruppe);
			var status = adapter.TryDelete(currentItem);
			// A failed delete returns false instead of throwing.
			return (status.IsSucceeded);
		}
		
		#endregion Delete Methods
		#endregion Methods
		
		
		#region Relationship Methods
		/// <summary>
		/// This entity has no child sets, so there is nothing to copy onto children.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{

		}
		#endregion Relationship Methods
	}
}
