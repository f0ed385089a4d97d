using System;
using System.ComponentModel;
using Renlarex.Core.Logging;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region ZahlungenStapelItem
	/// <summary>
	/// <para>Represents an entity of the 'ZahlungenStapel' data model.</para>
	/// <para></para>
	/// </summary>
	[Serializable]
	public class ZahlungenStapelItem : EntityItem
	{
		#region Properties
		/// <summary>
		/// <para>Identifies the 'Stapel' field.</para>
		/// </summary>
		public const string StapelFieldID = "Stapel";
		/// <summary>
		/// <para>Identifies the 'Mandant' field.</para>
		/// </summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// <para>Identifies the 'Hausbank' field.</para>
		/// </summary>
		public const string HausbankFieldID = "Hausbank";
		/// <summary>
		/// <para>Identifies the 'Zahlungsweg' field.</para>
		/// </summary>
		public const string ZahlungswegFieldID = "Zahlungsweg";
		/// <summary>
		/// <para>Identifies the 'Zahlungsdatum' field.</para>
		/// </summary>
		public const string ZahlungsdatumFieldID = "Zahlungsdatum";
		/// <summary>
		/// <para>Identifies the 'Bezeichnung' field.</para>
		/// </summary>
		public const string BezeichnungFieldID = "Bezeichnung";
		/// <summary>
		/// <para>Identifies the 'Status' field.</para>
		/// </summary>
		public const string StatusFieldID = "Status";
		/// <summary>
		/// <para>Identifies the 'Lastschrift' field.</para>
		/// </summary>
		public const string LastschriftFieldID = "Lastschrift";
		/// <summary>
		/// <para>Identifies the 'Verarbeitet' field.</para>
		/// </summary>
		public const string VerarbeitetFieldID = "Verarbeitet";
		/// <summary>
		/// <para>Identifies the 'Gebucht' field.</para>
		/// </summary>
		public const string GebuchtFieldID = "Gebucht";
		/// <summary>
		/// <para>Identifies the 'Parameter' field.</para>
		/// </summary>
		public const string ParameterFieldID = "Parameter";
		/// <summary>
		/// <para>Identifies the 'Bemerkung' field.</para>
		/// </summary>
		public const string BemerkungFieldID = "Bemerkung";
		/// <summary>
		/// <para>Identifies the 'Timestamp' field.</para>
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion
		#region Construction

		/// <summary>
		/// <para>Constructs an empty entity.</para>
		/// </summary>
		public ZahlungenStapelItem()
		{
		}
		/// <summary>
		/// <para>Constructs an entity using the specified parameters.</para>
		/// </summary>
		/// <param name="stapel">As <see cref="int">Int32</see>, specifies the initial value of the 'Stapel' property.</param>
		/// <param name="mandant">As <see cref="short">Int16</see>, specifies the initial value of the 'Mandant' property.</param>
		public ZahlungenStapelItem(int stapel, short mandant)
		{
			// Stapel and Mandant together form the key used by Fetch and Delete.
			Stapel = stapel;
			Mandant = mandant;
		}

		/// <summary>
		/// <para>Constructs an entity by copying from the specified template item.</para>
		/// </summary>
		/// <param name="source">As <see cref="ZahlungenStapelItem"/>, specifies the entity that should serve as template for constructing the new instance.</param>
		public ZahlungenStapelItem(ZahlungenStapelItem source)
		{
			// The base copy brings over every field, including the key, before Stapel is reset
			// below. Mandant keeps the source's value.
			base.Clone(source);
			// For members being part of the entity's primary key:
			// Ensure those properties are reset to its defaults, because
			// they otherwise wouldn't be set to the new values...
			Stapel = 0;
		}
		#endregion
		#region Entity Item Properties

		/// <summary>
		/// <para>Sets or returns the 'Stapel' field's value.</para>
		/// <para></para>
		/// </summary>
		public int Stapel {
			get { return GetInt32(StapelFieldID); }
			set { this[StapelFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'Mandant' field's value.</para>
		/// <para></para>
		/// </summary>
		public short Mandant {
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'Hausbank' field's value.</para>
		/// <para></para>
		/// </summary>
		public string Hausbank {
			get { return GetNullableString(HausbankFieldID); }
			set { this[HausbankFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'Hausbank' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string HausbankValue {
			// Never null, so an empty Hausbank looks the same as a missing one. Use Hausbank when
			// the difference matters.
			get { return GetString(HausbankFieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'Zahlungsweg' field's value.</para>
		/// <para></para>
		/// </summary>
		public short? Zahlungsweg {
			get { return GetNullableInt16(ZahlungswegFieldID); }
			set { this[ZahlungswegFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'Zahlungsweg' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short ZahlungswegValue {
			get { return GetInt16(ZahlungswegFieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'Zahlungsdatum' field's value.</para>
		/// <para></para>
		/// </summary>
		public DateTime? Zahlungsdatum {
			get { return GetNullableDateTime(ZahlungsdatumFieldID); }
			set { this[ZahlungsdatumFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'Zahlungsdatum' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime ZahlungsdatumValue {
			get { return GetDateTime(ZahlungsdatumFieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'Bezeichnung' field's value.</para>
		/// <para></para>
		/// </summary>
		public string Bezeichnung {
			get { return GetNullableString(BezeichnungFieldID); }
			set { this[BezeichnungFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'Bezeichnung' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string BezeichnungValue {
			get { return GetString(BezeichnungFieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'Status' field's value.</para>
		/// <para></para>
		/// </summary>
		public int? Status {
			// Null means no status is stored. StatusValue gives a non-null int for binding only
			// and hides that case.
			get { return GetNullableInt32(StatusFieldID); }
			set { this[StatusFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'Status' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int StatusValue {
			get { return GetInt32(StatusFieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'Lastschrift' field's value.</para>
		/// <para></para>
		/// </summary>
		public bool Lastschrift {
			// The flag is stored as a short: nonzero reads true, and true is written as -1.
			// Verarbeitet and Gebucht use the same rule.
			get { return Convert.ToBoolean(GetInt16(LastschriftFieldID)); }
			set {
				if (value)
					this[LastschriftFieldID] = (short)-1;
				else
					this[LastschriftFieldID] = (short)0;
			}
		}
		/// <summary>
		/// <para>Sets or returns the 'Verarbeitet' field's value.</para>
		/// <para></para>
		/// </summary>
		public bool Verarbeitet {
			get { return Convert.ToBoolean(GetInt16(VerarbeitetFieldID)); }
			set {
				// -1 for true, 0 for false, as for the other flags.
				if (value)
					this[VerarbeitetFieldID] = (short)-1;
				else
					this[VerarbeitetFieldID] = (short)0;
			}
		}
		/// <summary>
		/// <para>Sets or returns the 'Gebucht' field's value.</para>
		/// <para></para>
		/// </summary>
		public bool Gebucht {
			get { return Convert.ToBoolean(GetInt16(GebuchtFieldID)); }
			set {
				// -1 for true, 0 for false, as for the other flags.
				if (value)
					this[GebuchtFieldID] = (short)-1;
				else
					this[GebuchtFieldID] = (short)0;
			}
		}
		/// <summary>
		/// <para>Sets or returns the 'Parameter' field's value.</para>
		/// <para></para>
		/// </summary>
		public string Parameter {
			get { return GetNullableString(ParameterFieldID); }
			set { this[ParameterFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'Parameter' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string ParameterValue {
			get { return GetString(ParameterFieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'Bemerkung' field's value.</para>
		/// <para></para>
		/// </summary>
		public string Bemerkung {
			get { return GetNullableString(BemerkungFieldID); }
			set { this[BemerkungFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'Bemerkung' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string BemerkungValue {
			get { return GetString(BemerkungFieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'Timestamp' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp {
			// This field has only this getter and setter, with no separate nullable variant.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		/// <summary>
		/// <para>Gets the runtime type of the entity.</para>
		/// </summary>
		public override Type EntityType {
			// Reports the concrete entity type to the base class and adapter.
			get { return typeof(ZahlungenStapelItem); }
		}

		#endregion
		#region Methods

		/// <summary>
		/// Creates a new instance of the <see cref="ZahlungenStapelItem"/> type and associates it to the specified <see cref="IEntityAdapter"/> object.
		/// </summary>
		/// <includetemplatedoc C="XmlTrim"/>
		public static ZahlungenStapelItem Create(
			IEntityAdapter adapter, int stapel, short mandant)
		{
			// The adapter is only attached here; nothing is saved. Stapel is taken as given, so
			// the caller supplies the key.
			return new ZahlungenStapelItem(stapel, mandant) { Adapter = adapter };
		}
		/// <summary>
		/// Retrieves a single <see cref="ZahlungenStapelItem"/> object from the data source related to the specified arguments.
		/// </summary>
		public static ZahlungenStapelItem Fetch(
			IEntityAdapter adapter, int stapel, short mandant)
		{
			// Committed read by default.
			return Fetch(adapter, stapel, mandant, false);
		}
		/// <summary>
		/// Retrieves a single <see cref="ZahlungenStapelItem"/> object from the data source related to the specified arguments.
		/// </summary>
		public static ZahlungenStapelItem Fetch(
			IEntityAdapter adapter, int stapel, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList qp = new QueryParameterList();
			qp.UncommittedSnapshot = uncommittedSnapshot;

			// Both key parts are required to select a single batch. Without Mandant, the same
			// Stapel number from another client could match.
			qp.AddClauseParameter(StapelFieldID, stapel);
			qp.AddClauseParameter(MandantFieldID, mandant);

			return Fetch(adapter, qp);
		}

		/// <summary>
		/// Retrieves a single <see cref="ZahlungenStapelItem"/> object from the data source related to the specified arguments.
		/// </summary>
		public static ZahlungenStapelItem Fetch(
			IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Whatever parameters the caller passes go to the adapter as they are.
			return adapter.Fetch<ZahlungenStapelItem>(parameters);
		}
		/// <summary>
		/// <para>Deletes the <see cref="ZahlungenStapelItem"/> from the data source associated to the specified <see cref="IEntityAdapter"/> object.</para>
		/// </summary>
		public static bool Delete(
			IEntityAdapter adapter, int stapel, short mandant)
		{
			// Only the key is set, with no timestamp or other fields, so the delete matches on
			// Stapel and Mandant alone.
			ZahlungenStapelItem item = new ZahlungenStapelItem(stapel, mandant);
			// Any failure is returned as false rather than passed on to the caller.
			return adapter.TryDelete(item).IsSucceeded;
		}


		#endregion

		#region Miscellaneous
		/// <summary>
		/// Ensures data constraints required by child entities are available within this instance too.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion

	}
	#endregion

}
