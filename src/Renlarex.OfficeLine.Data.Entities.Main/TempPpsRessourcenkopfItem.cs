using System;
using System.ComponentModel;
using System.Text;
using System.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Entity for one temporary resource header row. A row is keyed by ConnID, Mandant, Typ and ID
	/// together, and all lookups, fetches and deletes use those four values.
	/// </summary>
	[Serializable()]
	public class TempPpsRessourcenkopfItem : EntityItem
	{
		#region Consts of Field Names
		/// <summary>
		/// Constant for accessing field <see cref="ConnID"/>.
		/// </summary>
		public const string ConnIDFieldID = "ConnID";
		/// <summary>
		/// Constant for accessing field <see cref="Mandant"/>.
		/// </summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// Constant for accessing field <see cref="Typ"/>.
		/// </summary>
		public const string TypFieldID = "Typ";
		/// <summary>
		/// Constant for accessing field <see cref="ID"/>.
		/// </summary>
		public const string IDFieldID = "ID";
		/// <summary>
		/// Constant for accessing field <see cref="Indent"/>.
		/// </summary>
		public const string IndentFieldID = "Indent";
		/// <summary>
		/// Constant for accessing field <see cref="VerursacherID"/>.
		/// </summary>
		public const string VerursacherIDFieldID = "VerursacherID";
		/// <summary>
		/// Constant for accessing field <see cref="VerursacherPosID"/>.
		/// </summary>
		public const string VerursacherPosIDFieldID = "VerursacherPosID";
		/// <summary>
		/// Constant for accessing field <see cref="Artikelnummer"/>.
		/// </summary>
		public const string ArtikelnummerFieldID = "Artikelnummer";
		/// <summary>
		/// Constant for accessing field <see cref="AuspraegungID"/>.
		/// </summary>
		public const string AuspraegungIDFieldID = "AuspraegungID";
		/// <summary>
		/// Constant for accessing field <see cref="Variante"/>.
		/// </summary>
		public const string VarianteFieldID = "Variante";
		/// <summary>
		/// Constant for accessing field <see cref="Bezeichnung1"/>.
		/// </summary>
		public const string Bezeichnung1FieldID = "Bezeichnung1";
		/// <summary>
		/// Constant for accessing field <see cref="Bezeichnung2"/>.
		/// </summary>
		public const string Bezeichnung2FieldID = "Bezeichnung2";
		/// <summary>
		/// Constant for accessing field <see cref="Matchcode"/>.
		/// </summary>
		public const string MatchcodeFieldID = "Matchcode";
		/// <summary>
		/// Constant for accessing field <see cref="Memo"/>.
		/// </summary>
		public const string MemoFieldID = "Memo";
		/// <summary>
		/// Constant for accessing field <see cref="Zeichnungsnummer"/>.
		/// </summary>
		public const string ZeichnungsnummerFieldID = "Zeichnungsnummer";
		/// <summary>
		/// Constant for accessing field <see cref="VonMenge"/>.
		/// </summary>
		public const string VonMengeFieldID = "VonMenge";
		/// <summary>
		/// Constant for accessing field <see cref="BisMenge"/>.
		/// </summary>
		public const string BisMengeFieldID = "BisMenge";
		/// <summary>
		/// Constant for accessing field <see cref="VonDatum"/>.
		/// </summary>
		public const string VonDatumFieldID = "VonDatum";
		/// <summary>
		/// Constant for accessing field <see cref="BisDatum"/>.
		/// </summary>
		public const string BisDatumFieldID = "BisDatum";
		/// <summary>
		/// Constant for accessing field <see cref="Sollmenge"/>.
		/// </summary>
		public const string SollmengeFieldID = "Sollmenge";
		/// <summary>
		/// Constant for accessing field <see cref="IstFremdfertigung"/>.
		/// </summary>
		public const string IstFremdfertigungFieldID = "IstFremdfertigung";
		/// <summary>
		/// Constant for accessing field <see cref="Hauptressource"/>.
		/// </summary>
		public const string HauptressourceFieldID = "Hauptressource";
		/// <summary>
		/// Constant for accessing field <see cref="Hauptvariante"/>.
		/// </summary>
		public const string HauptvarianteFieldID = "Hauptvariante";
		/// <summary>
		/// Constant for accessing field <see cref="Timestamp"/>.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion

		/// <summary>
		/// Constructor.
		/// </summary>
		public TempPpsRessourcenkopfItem()
		{
		}

		/// <summary>
		/// Constructor.
		/// </summary>
		public TempPpsRessourcenkopfItem(int connID, short mandant, short typ, int iD)
		{
			// Sets the composite key in the same order used by Fetch, Delete and FindItem.
			this.ConnID = connID;
			this.Mandant = mandant;
			this.Typ = typ;
			this.ID = iD;
		}

		/// <summary>
		/// Copy-Constructor.
		/// </summary>
		public TempPpsRessourcenkopfItem(TempPpsRessourcenkopfItem source)
		{
			// Copies all field values from the source through the base Clone, so the new item
			// starts as a duplicate of the source.
			Clone(source);
		}

		#region Properties
		/// <summary>
		/// Read-write property mapping column 'ConnID'.
		/// </summary>
		public int ConnID
		{
			get { return this.GetInt32(ConnIDFieldID); }
			set { this[ConnIDFieldID] = value; }
		}

		/// <summary>
		/// Read-write property mapping column 'Mandant'.
		/// </summary>
		public short Mandant
		{
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Read-write property mapping column 'Typ'.
		/// </summary>
		public short Typ
		{
			get { return this.GetInt16(TypFieldID); }
			set { this[TypFieldID] = value; }
		}

		/// <summary>
		/// Read-write property mapping column 'ID'.
		/// </summary>
		public int ID
		{
			get { return this.GetInt32(IDFieldID); }
			set { this[IDFieldID] = value; }
		}

		/// <summary>
		/// Read-write property mapping column 'Indent'.
		/// </summary>
		public Int16? Indent
		{
			// Nullable getters return null for an unset column. The matching ...Value properties
			// read the same column through the non-nullable getters and are hidden from data
			// binding and the property grid.
			get { return this.GetNullableInt16(IndentFieldID); }
			set { this[IndentFieldID] = value; }
		}

		/// <summary>
		/// Read only property mapping column 'Indent'.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short IndentValue { get { return this.GetInt16(IndentFieldID); } }

		/// <summary>
		/// Read-write property mapping column 'VerursacherID'.
		/// </summary>
		public Int32? VerursacherID
		{
			get { return this.GetNullableInt32(VerursacherIDFieldID); }
			set { this[VerursacherIDFieldID] = value; }
		}

		/// <summary>
		/// Read only property mapping column 'VerursacherID'.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int VerursacherIDValue { get { return this.GetInt32(VerursacherIDFieldID); } }

		/// <summary>
		/// Read-write property mapping column 'VerursacherPosID'.
		/// </summary>
		public Int32? VerursacherPosID
		{
			get { return this.GetNullableInt32(VerursacherPosIDFieldID); }
			set { this[VerursacherPosIDFieldID] = value; }
		}

		/// <summary>
		/// Read only property mapping column 'VerursacherPosID'.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int VerursacherPosIDValue { get { return this.GetInt32(VerursacherPosIDFieldID); } }

		/// <summary>
		/// Read-write property mapping column 'Artikelnummer'.
		/// </summary>
		public string Artikelnummer
		{
			get { return this.GetNullableString(ArtikelnummerFieldID); }
			set { this[ArtikelnummerFieldID] = value; }
		}

		/// <summary>
		/// Read only property mapping column 'Artikelnummer'.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ArtikelnummerValue { get { return this.GetString(ArtikelnummerFieldID); } }

		/// <summary>
		/// Read-write property mapping column 'AuspraegungID'.
		/// </summary>
		public Int32? AuspraegungID
		{
			get { return this.GetNullableInt32(AuspraegungIDFieldID); }
			set { this[AuspraegungIDFieldID] = value; }
		}

		/// <summary>
		/// Read only property mapping column 'AuspraegungID'.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int AuspraegungIDValue { get { return this.GetInt32(AuspraegungIDFieldID); } }

		/// <summary>
		/// Read-write property mapping column 'Variante'.
		/// </summary>
		public string Variante
		{
			get { return this.GetNullableString(VarianteFieldID); }
			set { this[VarianteFieldID] = value; }
		}

		/// <summary>
		/// Read only property mapping column 'Variante'.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string VarianteValue { get { return this.GetString(VarianteFieldID); } }

		/// <summary>
		/// Read-write property mapping column 'Bezeichnung1'.
		/// </summary>
		public string Bezeichnung1
		{
			get { return this.GetNullableString(Bezeichnung1FieldID); }
			set { this[Bezeichnung1FieldID] = value; }
		}

		/// <summary>
		/// Read only property mapping column 'Bezeichnung1'.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string Bezeichnung1Value { get { return this.GetString(Bezeichnung1FieldID); } }

		/// <summary>
		/// Read-write property mapping column 'Bezeichnung2'.
		/// </summary>
		public string Bezeichnung2
		{
			get { return this.GetNullableString(Bezeichnung2FieldID); }
			set { this[Bezeichnung2FieldID] = value; }
		}

		/// <summary>
		/// Read only property mapping column 'Bezeichnung2'.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string Bezeichnung2Value { get { return this.GetString(Bezeichnung2FieldID); } }

		/// <summary>
		/// Read-write property mapping column 'Matchcode'.
		/// </summary>
		public string Matchcode
		{
			get { return this.GetNullableString(MatchcodeFieldID); }
			set { this[MatchcodeFieldID] = value; }
		}

		/// <summary>
		/// Read only property mapping column 'Matchcode'.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string MatchcodeValue { get { return this.GetString(MatchcodeFieldID); } }

		/// <summary>
		/// Read-write property mapping column 'Memo'.
		/// </summary>
		public string Memo
		{
			get { return this.GetNullableString(MemoFieldID); }
			set { this[MemoFieldID] = value; }
		}

		/// <summary>
		/// Read only property mapping column 'Memo'.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string MemoValue { get { return this.GetString(MemoFieldID); } }

		/// <summary>
		/// Read-write property mapping column 'Zeichnungsnummer'.
		/// </summary>
		public string Zeichnungsnummer
		{
			get { return this.GetNullableString(ZeichnungsnummerFieldID); }
			set { this[ZeichnungsnummerFieldID] = value; }
		}

		/// <summary>
		/// Read only property mapping column 'Zeichnungsnummer'.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ZeichnungsnummerValue { get { return this.GetString(ZeichnungsnummerFieldID); } }

		/// <summary>
		/// Read-write property mapping column 'VonMenge'.
		/// </summary>
		public decimal? VonMenge
		{
			get { return this.GetNullableDecimal(VonMengeFieldID); }
			set { this[VonMengeFieldID] = value; }
		}

		/// <summary>
		/// Read only property mapping column 'VonMenge'.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal VonMengeValue { get { return this.GetDecimal(VonMengeFieldID); } }

		/// <summary>
		/// Read-write property mapping column 'BisMenge'.
		/// </summary>
		public decimal? BisMenge
		{
			get { return this.GetNullableDecimal(BisMengeFieldID); }
			set { this[BisMengeFieldID] = value; }
		}

		/// <summary>
		/// Read only property mapping column 'BisMenge'.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal BisMengeValue { get { return this.GetDecimal(BisMengeFieldID); } }

		/// <summary>
		/// Read-write property mapping column 'VonDatum'.
		/// </summary>
		public DateTime? VonDatum
		{
			get { return this.GetNullableDateTime(VonDatumFieldID); }
			set { this[VonDatumFieldID] = value; }
		}

		/// <summary>
		/// Read only property mapping column 'VonDatum'.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime VonDatumValue { get { return this.GetDateTime(VonDatumFieldID); } }

		/// <summary>
		/// Read-write property mapping column 'BisDatum'.
		/// </summary>
		public DateTime? BisDatum
		{
			get { return this.GetNullableDateTime(BisDatumFieldID); }
			set { this[BisDatumFieldID] = value; }
		}

		/// <summary>
		/// Read only property mapping column 'BisDatum'.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime BisDatumValue { get { return this.GetDateTime(BisDatumFieldID); } }

		/// <summary>
		/// Read-write property mapping column 'Sollmenge'.
		/// </summary>
		public decimal? Sollmenge
		{
			get { return this.GetNullableDecimal(SollmengeFieldID); }
			set { this[SollmengeFieldID] = value; }
		}

		/// <summary>
		/// Read only property mapping column 'Sollmenge'.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal SollmengeValue { get { return this.GetDecimal(SollmengeFieldID); } }

		/// <summary>
		/// Read-write property mapping column 'IstFremdfertigung'.
		/// </summary>
		public bool IstFremdfertigung
		{
			// Any non-zero stored value reads as true, so a row written elsewhere with 1 or -1 is
			// treated the same. A null column goes through GetInt16, not a nullable getter, so the
			// flag has no "unknown" state here.
			get { return Convert.ToBoolean(this.GetInt16(IstFremdfertigungFieldID)); }
			set
			{
				// True is stored as -1 and false as 0, a 16-bit flag rather than a boolean column.
				// Code comparing the raw column to 1 will miss rows set through this property.
				if(value)
				{
					this[IstFremdfertigungFieldID] = (short)-1;
				}
				else
				{
					this[IstFremdfertigungFieldID] = (short)0;
				}
			}
		}

		/// <summary>
		/// Read-write property mapping column 'Hauptressource'.
		/// </summary>
		public string Hauptressource
		{
			get { return this.GetNullableString(HauptressourceFieldID); }
			set { this[HauptressourceFieldID] = value; }
		}

		/// <summary>
		/// Read only property mapping column 'Hauptressource'.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string HauptressourceValue { get { return this.GetString(HauptressourceFieldID); } }

		/// <summary>
		/// Read-write property mapping column 'Hauptvariante'.
		/// </summary>
		public string Hauptvariante
		{
			get { return this.GetNullableString(HauptvarianteFieldID); }
			set { this[HauptvarianteFieldID] = value; }
		}

		/// <summary>
		/// Read only property mapping column 'Hauptvariante'.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string HauptvarianteValue { get { return this.GetString(HauptvarianteFieldID); } }

		/// <summary>
		/// Read-write property mapping column 'Timestamp'.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp
		{
			// The row-version bytes are exposed read-write so a fetched value can travel with the
			// item. They are hidden from binding and browsing because they are not meant for
			// display or editing.
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		#endregion
		/// <summary>
		/// Tells the base entity code which concrete type this record is.
		/// </summary>
		public override Type EntityType { get { return typeof(TempPpsRessourcenkopfItem); } }
		/// <summary>
		/// Creates a new item using the adapter provided.
		/// </summary>
		public static TempPpsRessourcenkopfItem Create(IEntityAdapter adapter, int connID, short mandant, short typ, int iD)
		{
			// Only the four key fields are set. All other columns stay unset until assigned, and
			// the item is bound to the given adapter so later saves go through it.
			TempPpsRessourcenkopfItem item = new TempPpsRessourcenkopfItem(connID, mandant, typ, iD);
			item.Adapter = adapter;
			return item;
		}

		/// <summary>
		/// Fetches an item.
		/// </summary>
		public static TempPpsRessourcenkopfItem Fetch(IEntityAdapter adapter, int connID, short mandant, short typ, int iD)
		{
			return Fetch(adapter, connID, mandant, typ, iD, false);
		}

		/// <summary>
		/// Fetches an item.
		/// </summary>
		public static TempPpsRessourcenkopfItem Fetch(IEntityAdapter adapter, int connID, short mandant, short typ, int iD, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			// When set, the query asks the adapter for an uncommitted snapshot read. The
			// two-argument overload passes false, so plain fetches keep the adapter's default
			// reading mode.
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;

			// All four key parts are added as clause parameters, so the fetch targets exactly one
			// row. If any part differs from the stored row, no matching row is found.
			queryParameters.AddClauseParameter(ConnIDFieldID, connID);
			queryParameters.AddClauseParameter(MandantFieldID, mandant);
			queryParameters.AddClauseParameter(TypFieldID, typ);
			queryParameters.AddClauseParameter(IDFieldID, iD);
			// Routes through the parameter-list overload so every fetch path ends in the same
			// adapter call.
			return Fetch(adapter, queryParameters);
		}

		/// <summary>
		/// Fetches an item.
		/// </summary>
		public static TempPpsRessourcenkopfItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsRessourcenkopfItem>(parameters);
		}

		/// <summary>
		/// Deletes an item.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int connID, short mandant, short typ, int iD)
		{
			// A throwaway item carrying only the key is enough for the adapter to find the row, so
			// delete needs no prior fetch. The result is the adapter's success flag; a failed
			// delete returns false rather than throwing from here.
			TempPpsRessourcenkopfItem item = new TempPpsRessourcenkopfItem(connID, mandant, typ, iD);
			return adapter.TryDelete(item).IsSucceeded;
		}

		/// <summary>
		/// Gives overriding classes the option to update constrained data in the item itself.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
}
