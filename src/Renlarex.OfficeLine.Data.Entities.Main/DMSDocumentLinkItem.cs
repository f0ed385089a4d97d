namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.ComponentModel;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core;
	using Renlarex.Core.Data;
	using Renlarex.Core.ComponentModel;
	using Renlarex.Core.Diagnostics;

	/// <summary>EntityItem of DMSDocumentLink</summary>
	[Serializable()]
	public class DMSDocumentLinkItem : EntityItem
	{
		#region FieldIDs
		
/// <summary>Field ID for Source</summary>
		public const string SourceFieldID = "Source";

/// <summary>Field ID for Mandant</summary>
		public const string MandantFieldID = "Mandant";

/// <summary>Field ID for DmsID</summary>
		public const string DmsIDFieldID = "DmsID";

/// <summary>Field ID for IntKey1</summary>
		public const string IntKey1FieldID = "IntKey1";

/// <summary>Field ID for IntKey2</summary>
		public const string IntKey2FieldID = "IntKey2";

/// <summary>Field ID for IntKey3</summary>
		public const string IntKey3FieldID = "IntKey3";

/// <summary>Field ID for VarCharKey1</summary>
		public const string VarCharKey1FieldID = "VarCharKey1";

/// <summary>Field ID for VarCharKey2</summary>
		public const string VarCharKey2FieldID = "VarCharKey2";

/// <summary>Field ID for VarCharKey3</summary>
		public const string VarCharKey3FieldID = "VarCharKey3";

/// <summary>Field ID for DMSDocumentId</summary>
		public const string DMSDocumentIdFieldID = "DMSDocumentId";

/// <summary>Field ID for IsPrintedDocument</summary>
		public const string IsPrintedDocumentFieldID = "IsPrintedDocument";

/// <summary>Field ID for Timestamp</summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#region Constructors
		/// <summary>
		/// The only value constructor is the parameterless one; this entity has no key parameters,
		/// so Create, Fetch and Delete by key are not offered.
		/// </summary>
		public DMSDocumentLinkItem() {}
		
		/// <summary>Create a new instance of <see cref="DMSDocumentLinkItem"/> based on another instance.</summary>
		public DMSDocumentLinkItem(DMSDocumentLinkItem source) : base()
		{
			// Copies field values from the source instance; the Adapter is not passed in here.
			Clone(source);
		}
		#endregion


		#region Public Properties

/// <summary>
/// <para>Gets or sets the value for Source. Not Nullable.</para>
/// </summary>
		public System.Int32 Source
		{
			get { return base.GetInt32(SourceFieldID); }
			set { this[SourceFieldID] = value; }
		}
		
/// <summary>
/// <para>Gets or sets the value for Mandant. Nullable.</para>
/// </summary>
		public System.Int16? Mandant
		{
			// Mandant is nullable on this entity, unlike the others, so links need not belong to a
			// tenant.
			get { return base.GetNullableInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

/// <summary>Readonly version of <see cref="Mandant"/></summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Int16 MandantValue
		{
			// Plain Int16 view of a nullable field; what it returns for null depends on the base
			// GetInt16.
			get { return base.GetInt16(MandantFieldID); }
		}
		
/// <summary>
/// <para>Gets or sets the value for DmsID. Nullable.</para>
/// </summary>
		public System.String DmsID
		{
			// DmsID may be null; DmsIDValue reads the same field through the non-nullable string
			// accessor.
			get { return base.GetNullableString(DmsIDFieldID); }
			set { this[DmsIDFieldID] = value; }
		}

/// <summary>Readonly version of <see cref="DmsID"/></summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String DmsIDValue
		{
			get { return base.GetString(DmsIDFieldID); }
		}
		
/// <summary>
/// <para>Gets or sets the value for IntKey1. Nullable.</para>
/// </summary>
		public System.Int32? IntKey1
		{
			// The three IntKey and three VarCharKey fields are all nullable, so a link can use any
			// subset of them.
			get { return base.GetNullableInt32(IntKey1FieldID); }
			set { this[IntKey1FieldID] = value; }
		}

/// <summary>Readonly version of <see cref="IntKey1"/></summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Int32 IntKey1Value
		{
			get { return base.GetInt32(IntKey1FieldID); }
		}
		
/// <summary>
/// <para>Gets or sets the value for IntKey2. Nullable.</para>
/// </summary>
		public System.Int32? IntKey2
		{
			get { return base.GetNullableInt32(IntKey2FieldID); }
			set { this[IntKey2FieldID] = value; }
		}

/// <summary>Readonly version of <see cref="IntKey2"/></summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Int32 IntKey2Value
		{
			get { return base.GetInt32(IntKey2FieldID); }
		}
		
/// <summary>
/// <para>Gets or sets the value for IntKey3. Nullable.</para>
/// </summary>
		public System.Int32? IntKey3
		{
			get { return base.GetNullableInt32(IntKey3FieldID); }
			set { this[IntKey3FieldID] = value; }
		}

/// <summary>Readonly version of <see cref="IntKey3"/></summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Int32 IntKey3Value
		{
			get { return base.GetInt32(IntKey3FieldID); }
		}
		
/// <summary>
/// <para>Gets or sets the value for VarCharKey1. Nullable.</para>
/// </summary>
		public System.String VarCharKey1
		{
			get { return base.GetNullableString(VarCharKey1FieldID); }
			set { this[VarCharKey1FieldID] = value; }
		}

/// <summary>Readonly version of <see cref="VarCharKey1"/></summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String VarCharKey1Value
		{
			get { return base.GetString(VarCharKey1FieldID); }
		}
		
/// <summary>
/// <para>Gets or sets the value for VarCharKey2. Nullable.</para>
/// </summary>
		public System.String VarCharKey2
		{
			get { return base.GetNullableString(VarCharKey2FieldID); }
			set { this[VarCharKey2FieldID] = value; }
		}

/// <summary>Readonly version of <see cref="VarCharKey2"/></summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String VarCharKey2Value
		{
			get { return base.GetString(VarCharKey2FieldID); }
		}
		
/// <summary>
/// <para>Gets or sets the value for VarCharKey3. Nullable.</para>
/// </summary>
		public System.String VarCharKey3
		{
			get { return base.GetNullableString(VarCharKey3FieldID); }
			set { this[VarCharKey3FieldID] = value; }
		}

/// <summary>Readonly version of <see cref="VarCharKey3"/></summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String VarCharKey3Value
		{
			get { return base.GetString(VarCharKey3FieldID); }
		}
		
/// <summary>
/// <para>Gets or sets the value for DMSDocumentId. Not Nullable.</para>
/// </summary>
		public System.String DMSDocumentId
		{
			// DMSDocumentId is read with the non-nullable accessor, so callers can treat it as
			// always present on a stored row.
			get { return base.GetString(DMSDocumentIdFieldID); }
			set { this[DMSDocumentIdFieldID] = value; }
		}
		
/// <summary>
/// <para>Gets or sets the value for IsPrintedDocument. Not Nullable.</para>
/// </summary>
		public System.Int32 IsPrintedDocument
		{
			// IsPrintedDocument is stored as an Int32, not a bool; compare against numbers, not
			// true or false.
			get { return base.GetInt32(IsPrintedDocumentFieldID); }
			set { this[IsPrintedDocumentFieldID] = value; }
		}

/// <summary>
/// <para>Gets or sets the value for Timestamp. Nullable.</para>
/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Byte[] Timestamp
		{
			// Documented as nullable but exposed the same way as other timestamps; it is hidden
			// from binding.
			get { return base.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion
		
		/// <summary>
		/// <para>Gets the Type of the Entity</para>
		/// </summary>
		public override System.Type EntityType
		{
			get { return typeof(DMSDocumentLinkItem); }
		}
		
		#region Create
		/// <summary>
		/// <para>Assigns the <paramref name="adapter"/> and initializes the <see cref="DMSDocumentLinkItem"/> with new values. They were not saved until you call <see cref="EntityItem.TryUpdate()"/>.</para>
		/// </summary>
		public static DMSDocumentLinkItem Create(global::Renlarex.OfficeLine.Data.IEntityAdapter adapter) 
		{
			// Every field starts unset; the caller must fill Source, DMSDocumentId and
			// IsPrintedDocument before TryUpdate.
			return new DMSDocumentLinkItem() {Adapter = adapter};
		}
		#endregion
		
		/// <summary> 
		/// <para>Updates the data of associated child entities of <paramref name="childEntity"/>.</para> 
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

	}
}
