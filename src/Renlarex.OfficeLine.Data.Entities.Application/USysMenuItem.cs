using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application
{

	/// <summary>
	/// Defines entity definition for the USysMenuItem in the Application database.
	/// </summary>
	[System.Serializable]
	public class USysMenuItem : EntityItem
	{
		#region Properties

		/// <summary>
		/// Define the field identifier for the Name field.
		/// </summary>
		public const string NameFieldID = "Name";

		/// <summary>
		/// Get or set the value for Name.
		/// </summary>
		public string Name
		{
			// Name is the key of this record, so it is read non-nullably.
			get { return GetString(NameFieldID);}
			set { this[NameFieldID] = (object)value; }
		}

		/// <summary>
		/// Define the field identifier for the Source field.
		/// </summary>
		public const string SourceFieldID = "Source";

		/// <summary>
		/// Get or set the value for Source.
		/// </summary>
		public string Source
		{
			get { return GetNullableString(SourceFieldID);}
			set { this[SourceFieldID] = (object)value; }
		}

		/// <summary>
		/// Get the value for Source. This property cannot be bound in data binding.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string SourceValue
		{
			get { return GetString(SourceFieldID);}
		}

		/// <summary>
		/// Define the field identifier for the Index field.
		/// </summary>
		public const string IndexFieldID = "Index";

		/// <summary>
		/// Get or set the value for Index.
		/// </summary>
		public short? Index
		{
			get { return GetNullableInt16(IndexFieldID);}
			set { this[IndexFieldID] = (object)value; }
		}

		/// <summary>
		/// Get the value for Index. This property cannot be bound in data binding.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public short IndexValue
		{
			get { return GetInt16(IndexFieldID);}
		}

		/// <summary>
		/// Define the field identifier for the Parent field.
		/// </summary>
		public const string ParentValueFieldID = "Parent";

		/// <summary>
		/// Get or set the value for Parent.
		/// </summary>
		public string ParentValue
		{
			// Parent is text here, unlike the short Parent field on USysMenuButtonsItem; the
			// property is named ParentValue, so code must use ParentValueFieldID.
			get { return GetNullableString(ParentValueFieldID);}
			set { this[ParentValueFieldID] = (object)value; }
		}

		/// <summary>
		/// Get the value for Parent. This property cannot be bound in data binding.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string ParentValueValue
		{
			// Non-nullable read of Parent.
			get { return GetString(ParentValueFieldID);}
		}

		/// <summary>
		/// Define the field identifier for the Image field.
		/// </summary>
		public const string ImageFieldID = "Image";

		/// <summary>
		/// Get or set the value for Image.
		/// </summary>
		public short? Image
		{
			get { return GetNullableInt16(ImageFieldID);}
			set { this[ImageFieldID] = (object)value; }
		}

		/// <summary>
		/// Get the value for Image. This property cannot be bound in data binding.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public short ImageValue
		{
			get { return GetInt16(ImageFieldID);}
		}

		/// <summary>
		/// Define the field identifier for the Caption field.
		/// </summary>
		public const string CaptionFieldID = "Caption";

		/// <summary>
		/// Get or set the value for Caption.
		/// </summary>
		public string Caption
		{
			get { return GetNullableString(CaptionFieldID);}
			set { this[CaptionFieldID] = (object)value; }
		}

		/// <summary>
		/// Get the value for Caption. This property cannot be bound in data binding.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string CaptionValue
		{
			get { return GetString(CaptionFieldID);}
		}

		/// <summary>
		/// Define the field identifier for the Form field.
		/// </summary>
		public const string FormFieldID = "Form";

		/// <summary>
		/// Get or set the value for Form.
		/// </summary>
		public string Form
		{
			get { return GetNullableString(FormFieldID);}
			set { this[FormFieldID] = (object)value; }
		}

		/// <summary>
		/// Get the value for Form. This property cannot be bound in data binding.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string FormValue
		{
			get { return GetString(FormFieldID);}
		}

		/// <summary>
		/// Define the field identifier for the Mode field.
		/// </summary>
		public const string ModeFieldID = "Mode";

		/// <summary>
		/// Get or set the value for Mode.
		/// </summary>
		public short? Mode
		{
			get { return GetNullableInt16(ModeFieldID);}
			set { this[ModeFieldID] = (object)value; }
		}

		/// <summary>
		/// Get the value for Mode. This property cannot be bound in data binding.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public short ModeValue
		{
			get { return GetInt16(ModeFieldID);}
		}

		/// <summary>
		/// Define the field identifier for the Attrib field.
		/// </summary>
		public const string AttribFieldID = "Attrib";

		/// <summary>
		/// Get or set the value for Attrib.
		/// </summary>
		public short? Attrib
		{
			// Nullable 16-bit value; AttribValue gives the same field without null.
			get { return GetNullableInt16(AttribFieldID);}
			set { this[AttribFieldID] = (object)value; }
		}

		/// <summary>
		/// Get the value for Attrib. This property cannot be bound in data binding.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public short AttribValue
		{
			get { return GetInt16(AttribFieldID);}
		}

		/// <summary>
		/// Define the field identifier for the Country field.
		/// </summary>
		public const string CountryFieldID = "Country";

		/// <summary>
		/// Get or set the value for Country.
		/// </summary>
		public short? Country
		{
			get { return GetNullableInt16(CountryFieldID);}
			set { this[CountryFieldID] = (object)value; }
		}

		/// <summary>
		/// Get the value for Country. This property cannot be bound in data binding.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public short CountryValue
		{
			get { return GetInt16(CountryFieldID);}
		}

		/// <summary>
		/// Define the field identifier for the Option field.
		/// </summary>
		public const string OptionFieldID = "Option";

		/// <summary>
		/// Get or set the value for Option.
		/// </summary>
		public int? Option
		{
			// A 32-bit field, unlike the short fields beside it.
			get { return GetNullableInt32(OptionFieldID);}
			set { this[OptionFieldID] = (object)value; }
		}

		/// <summary>
		/// Get the value for Option. This property cannot be bound in data binding.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public int OptionValue
		{
			get { return GetInt32(OptionFieldID);}
		}

		/// <summary>
		/// Define the field identifier for the OptionEx field.
		/// </summary>
		public const string OptionExFieldID = "OptionEx";

		/// <summary>
		/// Get or set the value for OptionEx.
		/// </summary>
		public string OptionEx
		{
			get { return GetNullableString(OptionExFieldID);}
			set { this[OptionExFieldID] = (object)value; }
		}

		/// <summary>
		/// Get the value for OptionEx. This property cannot be bound in data binding.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string OptionExValue
		{
			get { return GetString(OptionExFieldID);}
		}

		/// <summary>
		/// Define the field identifier for the AddIn field.
		/// </summary>
		public const string AddInFieldID = "AddIn";

		/// <summary>
		/// Get or set the value for AddIn.
		/// </summary>
		public string AddIn
		{
			get { return GetNullableString(AddInFieldID);}
			set { this[AddInFieldID] = (object)value; }
		}

		/// <summary>
		/// Get the value for AddIn. This property cannot be bound in data binding.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string AddInValue
		{
			get { return GetString(AddInFieldID);}
		}

		/// <summary>
		/// Define the field identifier for the Condition field.
		/// </summary>
		public const string ConditionFieldID = "Condition";

		/// <summary>
		/// Get or set the value for Condition.
		/// </summary>
		public string Condition
		{
			get { return GetNullableString(ConditionFieldID);}
			set { this[ConditionFieldID] = (object)value; }
		}

		/// <summary>
		/// Get the value for Condition. This property cannot be bound in data binding.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string ConditionValue
		{
			get { return GetString(ConditionFieldID);}
		}

		/// <summary>
		/// Define the field identifier for the USysSignature field.
		/// </summary>
		public const string USysSignatureFieldID = "USysSignature";

		/// <summary>
		/// Get or set the value for USysSignature.
		/// </summary>
		public string USysSignature
		{
			get { return GetNullableString(USysSignatureFieldID);}
			set { this[USysSignatureFieldID] = (object)value; }
		}

		/// <summary>
		/// Get the value for USysSignature. This property cannot be bound in data binding.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string USysSignatureValue
		{
			get { return GetString(USysSignatureFieldID);}
		}

		/// <summary>
		/// Define the field identifier for the Timestamp field.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Get or set the value for Timestamp.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			get { return GetBytes(TimestampFieldID);}
			set { this[TimestampFieldID] = (object)value; }
		}

		/// <summary>
		/// Gets the entity type that this entity item represents.
		/// </summary>
		public override System.Type EntityType 
		{
			get { return typeof(USysMenuItem); }
		}

		#endregion

		#region Static Methods

		/// <summary>
		/// Returns a new, unsaved record keyed by name and bound to the adapter.
		/// </summary>
		public static USysMenuItem Create(IEntityAdapter adapter, string name)
		{
			USysMenuItem entity = new USysMenuItem(name);
			entity.Adapter = adapter;
			return entity;
		}

		public static USysMenuItem Fetch(IEntityAdapter adapter, string name)
		{
			// Committed read by default.
			return Fetch(adapter, name, false);
		}

		public static USysMenuItem Fetch(IEntityAdapter adapter, string name, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Name is the only clause, so the fetch depends on Name being unique.
			parameters.AddClauseParameter(USysMenuItem.NameFieldID, (object)name);
			return Fetch(adapter, parameters);
		}

		public static USysMenuItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysMenuItem>(parameters);
		}

		public static bool Delete(IEntityAdapter adapter, string name)
		{
			// Only the key is set on the temporary record used for the delete.
			USysMenuItem entity = new USysMenuItem(name);
			var result = adapter.TryDelete(entity);
			// Failure comes back as false, not as an exception.
			return result.IsSucceeded;
		}

		#endregion

		#region Constructors

		/// <summary>
		/// Constructs an instance of the USysMenuItem entity item.
		/// </summary>
		public USysMenuItem()
		{
		}

		public USysMenuItem(string name)
		{
			Name = name;
		}

		public USysMenuItem(USysMenuItem source)
		{
			// Copies all of the source's field values through the base Clone.
			Clone(source);
		}

		#endregion

		/// <summary>
		/// There is no constrained child data to keep in step.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
}
