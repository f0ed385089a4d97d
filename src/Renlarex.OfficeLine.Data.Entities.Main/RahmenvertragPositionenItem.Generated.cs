using System;
using System.ComponentModel;
using Renlarex.Core;
using Renlarex.Core.Collections;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region Entity
	/// <summary>
	/// RahmenvertragPositionenItem entity
	/// </summary>
	[Serializable()]
	public class RahmenvertragPositionenItem : EntityItem
	{
		#region Constants
		/// <summary>
		/// The key is the pair RavPosId and Mandant; every key-based constructor, Fetch, Delete and
		/// FindItem passes both, in that order.
		/// </summary>
		public const string RavPosIdFieldID = "RavPosId";
		public const string MandantFieldID = "Mandant";
		public const string RahmenIdFieldID = "RahmenId";
		public const string PosTypeFieldID = "PosType";
		public const string DatumFieldID = "Datum";
		public const string MengeFieldID = "Menge";
		public const string GGGeplantFieldID = "GGGeplant";
		public const string IstErledigtFieldID = "IstErledigt";
		public const string AbrufnummerFieldID = "Abrufnummer";
		public const string NormFieldID = "Norm";
		public const string KennzeichenFieldID = "Kennzeichen";
		public const string AnlageArtIdFieldID = "AnlageArtId";
		public const string TerminartFieldID = "Terminart";
		public const string DatumVDA4905FieldID = "DatumVDA4905";
		public const string DatumVDA4905TextFieldID = "DatumVDA4905Text";
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Constructors
		/// <summary>
		/// Default c-tor
		/// </summary>
		public RahmenvertragPositionenItem()
			:base()
		{}

		/// <summary>
		/// C-tor setting the primary key(s)
		/// </summary>
		public RahmenvertragPositionenItem(int ravPosId, short mandant)
		{
			// Both key fields are set through the field indexer, so a keyed item starts with
			// values in exactly these two fields and nothing else.
			this.RavPosId = ravPosId;
			this.Mandant = mandant;
		}	
	
		/// <summary>
		/// C-tor to support cloning
		/// </summary>
		public RahmenvertragPositionenItem(RahmenvertragPositionenItem source)
		{
			// Clone copies every field from the source, and then RavPosId is reset to zero, so the
			// copy keeps Mandant and all data fields but does not carry the source's position key.
			Clone(source);
			// Without this reset, saving the clone would address the same RavPosId as the source
			// record.
			this.RavPosId = 0;
		}	
		#endregion

		#region Properties
		/// <summary>
		/// Get/set RavPosId
		/// </summary>
		public int RavPosId
		{
			get { return GetInt32(RavPosIdFieldID) ; }
			set { this[RavPosIdFieldID] = value ; }
		}
		/// <summary>
		/// Get/set Mandant
		/// </summary>
		public short Mandant
		{
			get { return GetInt16(MandantFieldID) ; }
			set { this[MandantFieldID] = value ; }
		}
		/// <summary>
		/// Get/set RahmenId
		/// </summary>
		public int RahmenId
		{
			get { return GetInt32(RahmenIdFieldID) ; }
			set { this[RahmenIdFieldID] = value ; }
		}
		/// <summary>
		/// Get/set PosType
		/// </summary>
		public short PosType
		{
			get { return GetInt16(PosTypeFieldID) ; }
			set { this[PosTypeFieldID] = value ; }
		}
		/// <summary>
		/// Get/set Datum
		/// </summary>
		public System.DateTime? Datum
		{
			// Datum is nullable; this getter returns null when the field holds no value, while
			// DatumValue reads the same field through the non-nullable getter.
			get { return GetNullableDateTime(DatumFieldID) ; }
			set { this[DatumFieldID] = value ; }
		}
        /// <summary>
        /// Get Datum as DateTime value
        /// </summary>
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
		public System.DateTime DatumValue
		{
			// Non-nullable view of Datum, hidden from data binding and the property browser, so
			// bound grids only see the nullable Datum.
			get { return GetDateTime(DatumFieldID); }
		}
		/// <summary>
		/// Get/set Menge
		/// </summary>
		public decimal? Menge
		{
			get { return GetNullableDecimal(MengeFieldID) ; }
			set { this[MengeFieldID] = value ; }
		}
        /// <summary>
        /// Get Menge as decimal value
        /// </summary>
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
		public decimal MengeValue
		{
			// Non-nullable view of Menge; the nullable Menge property above is the one to set.
			get { return GetDecimal(MengeFieldID); }
		}
		/// <summary>
		/// Get/set GGGeplant
		/// </summary>
		public decimal? GGGeplant
		{
			get { return GetNullableDecimal(GGGeplantFieldID) ; }
			set { this[GGGeplantFieldID] = value ; }
		}
        /// <summary>
        /// Get GGGeplant as decimal value
        /// </summary>
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
		public decimal GGGeplantValue
		{
			get { return GetDecimal(GGGeplantFieldID); }
		}
		/// <summary>
		/// Get/set IstErledigt
		/// </summary>
		public short? IstErledigt
		{
			get { return GetNullableInt16(IstErledigtFieldID) ; }
			set { this[IstErledigtFieldID] = value ; }
		}
        /// <summary>
        /// Get IstErledigt as short value
        /// </summary>
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
		public short IstErledigtValue
		{
			// IstErledigt is stored as a nullable short, not a bool; this is the non-nullable view
			// of that short.
			get { return GetInt16(IstErledigtFieldID); }
		}
		/// <summary>
		/// Get/set Abrufnummer
		/// </summary>
		public string Abrufnummer
		{
			get { return GetNullableString(AbrufnummerFieldID) ; }
			set { this[AbrufnummerFieldID] = value ; }
		}
        /// <summary>
        /// Get Abrufnummer as System.String value
        /// </summary>
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
		public string AbrufnummerValue
		{
			get { return GetString(AbrufnummerFieldID); }
		}
		/// <summary>
		/// Get/set Norm
		/// </summary>
		public string Norm
		{
			get { return GetNullableString(NormFieldID) ; }
			set { this[NormFieldID] = value ; }
		}
        /// <summary>
        /// Get Norm as System.String value
        /// </summary>
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
		public string NormValue
		{
			get { return GetString(NormFieldID); }
		}
		/// <summary>
		/// Get/set Kennzeichen
		/// </summary>
		public string Kennzeichen
		{
			get { return GetNullableString(KennzeichenFieldID) ; }
			set { this[KennzeichenFieldID] = value ; }
		}
        /// <summary>
        /// Get Kennzeichen as System.String value
        /// </summary>
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
		public string KennzeichenValue
		{
			get { return GetString(KennzeichenFieldID); }
		}
		/// <summary>
		/// Get/set AnlageArtId
		/// </summary>
		public short AnlageArtId
		{
			get { return GetInt16(AnlageArtIdFieldID) ; }
			set { this[AnlageArtIdFieldID] = value ; }
		}

		/// <summary>
		/// Terminart has no nullable getter or Value companion, unlike the other non-key data
		/// fields; it is read only through GetInt32.
		/// </summary>
		public int Terminart
		{
			get { return GetInt32(TerminartFieldID); }
			set { this[TerminartFieldID] = value; }
		}

		/// <summary>
		/// DatumVDA4905 is held as a string, not a DateTime, and keeps its own Value companion for
		/// non-nullable reads.
		/// </summary>
		public string DatumVDA4905
		{
			get { return GetNullableString(DatumVDA4905FieldID); }
			set { this[DatumVDA4905FieldID] = value; }
		}
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string DatumVDA4905Value
		{
			get { return GetString(DatumVDA4905FieldID); }
		}

		public string DatumVDA4905Text
		{
			get { return GetNullableString(DatumVDA4905TextFieldID); }
			set { this[DatumVDA4905TextFieldID] = value; }
		}
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string DatumVDA4905TextValue
		{
			get { return GetString(DatumVDA4905TextFieldID); }
		}
		/// <summary>
        /// Get/set Timestamp
        /// </summary>
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
		public byte[] Timestamp
		{
			// Timestamp is hidden from binding and browsing and is read and written as a raw byte
			// array.
			get { return GetBytes(TimestampFieldID) ; }
			set { this[TimestampFieldID] = value; }
		}


		/// <summary>
		/// Get the type of this instance
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(RahmenvertragPositionenItem) ; }
		}
		#endregion
		
		#region Create static methods
		/// <summary>
		/// Create an instance of the entity, settig the primary key(s)
		/// </summary>
		/// <param name="adapter">The adapter to be used for the entity</param>
		public static RahmenvertragPositionenItem Create(IEntityAdapter adapter, int ravPosId, short mandant)
		{
			// Create only builds the item with its key and adapter attached; it does not touch the
			// database.
			return new RahmenvertragPositionenItem(ravPosId, mandant) { Adapter = adapter };
		}	
		#endregion

		#region Fetch static methods
		/// <summary>
		/// Fetch an entity instance 
		/// </summary>
		/// <param name="adapter">The adapter to be used for the fetch</param>
		/// <param name="ravPosId">Synchronized with database column RavPosId</param>
		/// <param name="mandant">Synchronized with database column Mandant</param>
		/// <returns>Newly fetched RahmenvertragPositionenItem</returns>
		public static RahmenvertragPositionenItem Fetch(IEntityAdapter adapter, int ravPosId, short mandant)
		{
			return Fetch(adapter, ravPosId, mandant, false);
		}	
		/// <summary>
		/// Fetch an entity instance (with setting the UncommittedSnapshot property)
		/// </summary>
		/// <param name="adapter">The adapter to be used for the fetch</param>
		/// <param name="ravPosId">Synchronized with database column RavPosId</param>
		/// <param name="mandant">Synchronized with database column Mandant</param>
		/// <param name="uncommittedSnapshot">Param to set the UncommittedSnapshot of the Parametercollection</param>
		/// <returns>Newly fetched RahmenvertragPositionenItem</returns>
		public static RahmenvertragPositionenItem Fetch(IEntityAdapter adapter, int ravPosId, short mandant, bool uncommittedSnapshot)
		{
			// Every key field goes into the query as a clause parameter, so the fetch matches the
			// full composite key.
			QueryParameterList parameters = new QueryParameterList();
			// UncommittedSnapshot is set before the clause parameters are added; the Fetch
			// overloads without this flag pass false.
			parameters.UncommittedSnapshot = uncommittedSnapshot;	
			parameters.AddClauseParameter(RavPosIdFieldID, ravPosId);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}	
		/// <summary>
		/// Fetch the entity instance 
		/// </summary>
		/// <param name="adapter">The adapter to be used for the fetch</param>
		/// <param name="parameters">Parameter collection to be used for fetch</param>
		/// <returns>Fetched RahmenvertragPositionenItem</returns>
		public static RahmenvertragPositionenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<RahmenvertragPositionenItem>(parameters) ;
		}	
		#endregion

		#region Delete static methods
		/// <summary>
		/// Performs an delete from the database of one single RahmenvertragPositionenItem object
		/// </summary>
		/// <param name="adapter">The adapter to be used for the delete</param>
		/// <param name="ravPosId">Synchronized with database column RavPosId</param>
		/// <param name="mandant">Synchronized with database column Mandant</param>
		/// <returns>True if delete was successfull, otherwise false</returns>
		public static bool Delete(IEntityAdapter adapter, int ravPosId, short mandant)
		{
			// Delete needs no loaded record: a new item carrying only the two key values is handed
			// to TryDelete.
			RahmenvertragPositionenItem item = new RahmenvertragPositionenItem(ravPosId, mandant);
			// A failed delete returns false rather than throwing; callers must check the result.
			return adapter.TryDelete(item).IsSucceeded;
		}	
		#endregion


		#region Methods

		#endregion

		#region Privates
		/// <summary>
		/// Method called from the CopyFrom method for each child entityitem to update keys, FKs, parent references etc.
		/// </summary>
		/// <param name="childEntity">The childEntity.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}	
		#endregion

	}
	#endregion
}
