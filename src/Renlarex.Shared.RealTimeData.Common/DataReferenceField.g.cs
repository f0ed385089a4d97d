using System;
using System.Linq;
using System.Collections.Generic;
using System.ComponentModel;
using JetBrains.Annotations;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Properties;
using Renlarex.Shared.RealTimeData.Common.Utilities;

namespace Renlarex.Shared.RealTimeData.Common
{
	// Represents the DataReferenceField
	[Serializable]
	[MetadataType]
	public class DataReferenceField : MetadataElement
	{
		const int DefaultValuesCount = 5; 
		static readonly string[] _keyElements = new[] { "Name" };

		// Ctor
		public DataReferenceField()
			: this(0, 0)
		{
		}

		// Ctor
		public DataReferenceField(int capacity, int childrenCapacity)
			: base(capacity + DefaultValuesCount, childrenCapacity)
		{
			Initialize();
		}

		// Ctor
		public DataReferenceField(IDataContainerElement container)
			: base(container)
		{
			SetKeyElements(_keyElements);
		}

		// Initialize the instance partially.
		void Initialize()
		{

			SetKeyElements(_keyElements);
			Fill("IsInternal", false);
			Fill("IsFieldCalculated", false);
			Fill("Alignment", Enumerations.Alignment.Left);
			Fill("DataType", Enumerations.DataTypeExtended.String);
			Fill("DecimalPlaces", (short)0);
		}

		// Gets or sets the value Name of DataReferenceField.
		[MetadataProperty]
		public string Name
		{
			get { return GetValue<string>("Name"); }
			set
			{
				this["Name"] = value;
				OnKeyChanged();
			}
		}

		// Gets or sets the value Title of DataReferenceField.
		[MetadataProperty(IsLocalizable = true)]
		public string Title
		{
			get { return GetValue<string>("Title"); }
			set { this["Title"] = value; }
		}

		// Gets or sets the value Precedence of DataReferenceField.
		[MetadataProperty]
		public short Precedence
		{
			get { return GetValue<short>("Precedence"); }
			set { this["Precedence"] = value; }
		}

		// Gets or sets the value IsInternal of DataReferenceField.
		[MetadataProperty]
		public bool IsInternal
		{
			get { return GetValue<bool>("IsInternal"); }
			set { this["IsInternal"] = value; }
		}

		// Gets or sets the value IsFieldCalculated of DataReferenceField.
		[MetadataProperty]
		public bool IsFieldCalculated
		{
			get { return GetValue<bool>("IsFieldCalculated"); }
			set { this["IsFieldCalculated"] = value; }
		}

		// Gets or sets the value Alignment of DataReferenceField.
		// Default value for Alignment: Left 
		[MetadataProperty(DefaultValue = Enumerations.Alignment.Left)]
		public Enumerations.Alignment Alignment
		{
			get { return GetValue<Enumerations.Alignment>("Alignment"); }
			set { this["Alignment"] = value; }
		}

		// Gets or sets the value SqlQuery of DataReferenceField.
		[MetadataProperty]
		public string SqlQuery
		{
			get { return GetValue<string>("SqlQuery"); }
			set { this["SqlQuery"] = value; }
		}

		// Gets or sets the value DataType of DataReferenceField.
		// Default value for DataType: String 
		[MetadataProperty(DefaultValue = Enumerations.DataTypeExtended.String)]
		public Enumerations.DataTypeExtended DataType
		{
			get { return GetValue<Enumerations.DataTypeExtended>("DataType"); }
			set { this["DataType"] = value; }
		}

        public Type SystemType
        {
            get { return Conversion.DataTypeExtendedToSystemType(DataType); }
        }

		// Gets or sets the value DataTypeIndexedInfos of DataReferenceField.
		[MetadataProperty]
		public DataTypeIndexedInfos DataTypeIndexedInfos
		{
			get { return GetChild<DataTypeIndexedInfos>("DataTypeIndexedInfos", () => new DataTypeIndexedInfos()); }
			set { SetChild(value, "DataTypeIndexedInfos"); }
		}

		// Gets or sets the value DecimalPlaces of DataReferenceField.
		// Default value for DecimalPlaces: 2 
		[MetadataProperty(DefaultValue = 2)]
		public short DecimalPlaces
		{
			get { return GetValue<short>("DecimalPlaces"); }
			set { this["DecimalPlaces"] = value; }
		}

		// Gets or sets the value Order of DataReferenceField.
		[MetadataProperty]
		public OrderFields Order
		{
			get { return GetChild<OrderFields>("Order", () => new OrderFields()); }
			set { SetChild(value, "Order"); }
		}

		// Gets or sets the value HasReadPermission of DataReferenceField.
		public bool HasReadPermission
		{
			get { return GetValue<bool>("HasReadPermission"); }
			set { this["HasReadPermission"] = value; }
		}


		public override void Validate()
		{
			Validate("Name");
			Validate("Title");
			Validate("Precedence");
			Validate("DataType");
			Validate("DataTypeIndexedInfos");
			Validate("DecimalPlaces");
			Validate("Order");
		}

		public override SortedList<string, ValidationException> EvalValidate()
		{
			var result = base.EvalValidate();
			EvalValidate(result, "Name");
			EvalValidate(result, "Title");
			EvalValidate(result, "Precedence");
			EvalValidate(result, "DataType");
			EvalValidate(result, "DataTypeIndexedInfos");
			EvalValidate(result, "DecimalPlaces");
			EvalValidate(result, "Order");
			return result;
		}

		public override void Validate(string propertyName)
		{
			base.Validate(propertyName);

			switch(propertyName)
			{
				case "Name":
					ValidationHelper.ValidateName("Name", Name, true);
					break;
				case "Title":
					ValidationHelper.NullValidation("Title", Title);
					ValidationHelper.StringLengthValidation("Title", Title, MetadataConstants.MaxTitleLength);		
					break;
				case "Precedence":
					ValidationHelper.ValidateNegativeValue("Precedence", Precedence);
					break;		
				case "DataType":
					if (DataType == Enumerations.DataTypeExtended.Undefined)
					{
						throw new ValidationNullException("DataType");
					}
					if (DataType == Enumerations.DataTypeExtended.DataClassKey)
					{
						throw new ValidationException("DataTypeKey2", DataType, Resources.Error_DataTypeDataClassKeyInvalid);
					}
					break;		
				case "DataTypeIndexedInfos":
					if(DataType == Enumerations.DataTypeExtended.StringList 
						|| DataType == Enumerations.DataTypeExtended.IndexedString 
						|| DataType == Enumerations.DataTypeExtended.IndexedImage)
					{
						if(DataTypeIndexedInfos == null || DataTypeIndexedInfos.Count == 0)
						{
							throw new ValidationNullException("DataTypeIndexedInfos");
						}
					}
					if(DataTypeIndexedInfos != null && DataTypeIndexedInfos.Count > 0)
					{
						DataTypeIndexedInfos.ForEach(p => p.Validate());
					}
					break;		
				case "DecimalPlaces":
					ValidationHelper.ValidateNegativeValue("DecimalPlaces", DecimalPlaces);
					break;		
				case "Order":
					break;		
			}
		}

		public override string ToString()
		{
			return string.Format("DataReferenceField: Name={0}, DataType={1}", Name, DataType);
		}
	}
}

namespace Renlarex.Shared.RealTimeData.Common
{
	// Represents a set of DataReferenceField.
	[Serializable]
	public class DataReferenceFields : DataContainerSet<DataReferenceField>
	{
		public DataReferenceFields()
		{
		}

		public DataReferenceFields(IDataContainerElement element)
			: base(element)
		{
		}

		public override string ToString()
		{
			return string.Format("DataReferenceFields: Count={0}", Count);
		}
	}
}
