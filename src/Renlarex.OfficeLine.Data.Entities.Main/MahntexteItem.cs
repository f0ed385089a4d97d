/*
 * Holds one dunning text, keyed by dunning level (`Mahnstufe`), language (`Sprache`) and client
 * (`Mandant`), with its salutation, title, opening and closing texts and row version, kept as
 * named fields in the `EntityItem` base. Nullable text fields have hidden `...Value` twins read
 * through the non-nullable getter. `Create`, `Fetch` and `Delete` take the three key values;
 * `Fetch` turns them into query clauses and `Delete` sends a key-only item to the adapter.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class MahntexteItem : EntityItem
	{    
		public const string MahnstufeFieldID = "Mahnstufe";
		public const string SpracheFieldID = "Sprache";
		public const string MandantFieldID = "Mandant";
		public const string AnspracheFieldID = "Ansprache";
		public const string TitelFieldID = "Titel";
		public const string PrologFieldID = "Prolog";
		public const string EpilogFieldID = "Epilog";
		public const string Epilog2FieldID = "Epilog2";
		public const string KeinOpFieldID = "KeinOp";
		public const string TimestampFieldID = "Timestamp";

		#region Constructors

		public MahntexteItem()
			: base()
		{   
		}

		/// <summary>
		/// Sets the three key fields only; `Create` and `Delete` rely on this constructor.
		/// </summary>
		public MahntexteItem(short mahnstufe, string sprache, short mandant)
		{
			Mahnstufe = mahnstufe;
			Sprache = sprache;
			Mandant = mandant;
		}

		public MahntexteItem(MahntexteItem source)
		{
			base.Clone(source);
		}

		#endregion

		#region EntityItem Members

		/// <summary>
		/// Key fields `Mahnstufe`, `Sprache` and `Mandant` use the non-nullable getters and have no
		/// `Value` twins.
		/// </summary>
		public short Mahnstufe
		{
			get { return GetInt16(MahnstufeFieldID); }
			set { this[MahnstufeFieldID] = value; }
		}

		public string Sprache
		{
			get { return GetString(SpracheFieldID); }
			set { this[SpracheFieldID] = value; }
		}

		public short Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Each text field comes in two forms: the nullable property, and a hidden `Value` twin
		/// below it that reads the same field through `GetString`.
		/// </summary>
		public string Ansprache
		{
			get { return GetNullableString(AnspracheFieldID); }
			set { this[AnspracheFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public string AnspracheValue
		{
			get { return GetString(AnspracheFieldID); }
		}

		public string Titel
		{
			get { return GetNullableString(TitelFieldID); }
			set { this[TitelFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public string TitelValue
		{
			get { return GetString(TitelFieldID); }
		}

		public string Prolog
		{
			get { return GetNullableString(PrologFieldID); }
			set { this[PrologFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public string PrologValue
		{
			get { return GetString(PrologFieldID); }
		}

		public string Epilog
		{
			get { return GetNullableString(EpilogFieldID); }
			set { this[EpilogFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public string EpilogValue
		{
			get { return GetString(EpilogFieldID); }
		}

		/// <summary>
		/// A second closing text, stored in its own field next to `Epilog`.
		/// </summary>
		public string Epilog2
		{
			get { return GetNullableString(Epilog2FieldID); }
			set { this[Epilog2FieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public string Epilog2Value
		{
			get { return GetString(Epilog2FieldID); }
		}

		/// <summary>
		/// A nullable string field like the other texts, with its own `Value` twin.
		/// </summary>
		public string KeinOp
		{
			get { return GetNullableString(KeinOpFieldID); }
			set { this[KeinOpFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public string KeinOpValue
		{
			get { return GetString(KeinOpFieldID); }
		}

		/// <summary>
		/// Datenabgleich.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			// The row version is a byte array, hidden from binding and without a `Value` twin.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion

		#region IEntityItem Members

		public override Type EntityType
		{
			get { return typeof(MahntexteItem); }
		}

		/// <summary>
		/// Überladene CreateItem Methode.
		/// </summary>
		/// Dieser Code wurde generiert. Änderungen können zu einer falschen Funktionsweise führen.
		public static MahntexteItem Create(IEntityAdapter adapter, short mahnstufe, string sprache, short mandant)
		{
			// Builds the keyed item and attaches the adapter in the initializer.
			return new MahntexteItem(mahnstufe, sprache, mandant) {Adapter = adapter};
		}

		/// <summary>
		/// Überladene FetchItem Methode.
		/// </summary>
		/// Dieser Code wurde generiert. Änderungen können zu einer falschen Funktionsweise führen.
		public static MahntexteItem Fetch(IEntityAdapter adapter, short mahnstufe, string sprache, short mandant)
		{
			// Defaults to a committed read.
			return Fetch(adapter, mahnstufe, sprache, mandant, false);
		}

		/// <summary>
		/// Überladene FetchItem Methode.
		/// </summary>
		/// Dieser Code wurde generiert. Änderungen können zu einer falschen Funktionsweise führen.
		public static MahntexteItem Fetch(IEntityAdapter adapter, short mahnstufe, string sprache, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList {UncommittedSnapshot = uncommittedSnapshot};
			// All three key parts are added, so a given level, language and client picks out a
			// single text row.
			parameters.AddClauseParameter(MahnstufeFieldID, mahnstufe);
			parameters.AddClauseParameter(SpracheFieldID, sprache);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <param name="adapter">IEntityAdapter.</param>
		/// <param name="parameters">QueryParameterList.</param>
		/// <returns>MahntexteItem.</returns>
		public static MahntexteItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter runs the query and builds the single item.
			return adapter.Fetch<MahntexteItem>(parameters);
		}

		/// <summary>
		/// Überladene Delete Methode.
		/// </summary>
		/// Dieser Code wurde generiert. Änderungen können zu einer falschen Funktionsweise führen.
		public static bool Delete(IEntityAdapter adapter, short mahnstufe, string sprache, short mandant)
		{
			// Builds an item with only the key set and returns whether `TryDelete` succeeded,
			// without passing on the result details.
			var item = new MahntexteItem(mahnstufe, sprache, mandant);
			return adapter.TryDelete(item).IsSucceeded;
		}

		#endregion
    
		#region EntityItem Members

		/// <summary>
		/// Empty override: no child data depends on this entity.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
        
		#endregion
	}
}
