using System;
using System.Collections.Generic;
using System.Linq;
using Renlarex.Core.Data;
using static Renlarex.Shared.RealTimeData.Common.Enumerations;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.SDataContractAttributes;
using Renlarex.Shared.RealTimeData.Common.Utilities;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

namespace Renlarex.Shared.RealTimeData.Common
{
  /// <summary>
  /// <para>
  /// Class for a field element.
  /// </para>
  /// </summary>
  [Serializable]
  public abstract class FieldElement : MetadataElement
  {
    /// <summary>
    /// Name is the only key element. The array is static and shared by every instance, so it must
    /// not be changed at runtime.
    /// </summary>
    private static readonly String[] _keyElements = { "Name" };

    #region constructors

    /// <summary>
    /// Constructor.
    /// </summary>
    protected FieldElement()
      : this(0, 0)
    { }

    /// <summary>
    /// Constructor.
    /// </summary>
    /// <param name="capacity">Initialize <see cref="MetadataElement"/> with the specified number of >properties.</param>
    /// <param name="childrenCapacity"><see cref="MetadataElement"/> with the specified number of >properties.</param>
    protected FieldElement(int capacity, int childrenCapacity)
      : base(capacity, childrenCapacity)
    {
      // Every construction path must register Name as the key element. The parameterless
      // constructor chains into this one, so a new constructor that skips both this call and the
      // container constructor would leave the element without a key.
      SetKeyElements(_keyElements);
    }

    /// <summary>
    /// Constructor.
    /// </summary>
    protected FieldElement(IDataContainerElement container)
      : base(container)
    {
      // This path does not chain through the capacity constructor, so the key element has to be
      // registered again here. Keep it in step with the capacity constructor.
      SetKeyElements(_keyElements);
    }

    #endregion constructors

    #region Properties

    /// <summary>
    /// <para>
    /// <see cref="Field"/> name.
    /// </para>
    /// <para>
    /// The name serves as identification and must be unique.
    /// </para>
    /// </summary>
    [MetadataProperty()]
    public String Name
    {
      get { return GetValue<String>("Name"); }
      set
      {
        this["Name"] = value;
        // The key change is raised only after the new value is stored, so anything reacting to it
        // reads the new Name. Name is the only key element, so no other setter in this class
        // raises this notification.
        OnKeyChanged();
      }
    }

    /// <summary>
    /// <para>
    /// <see cref="Field"/> title (description).
    /// </para>
    /// <para>
    /// This title supports localization.
    /// </para>
    /// </summary>
    [MetadataProperty(IsLocalizable = true)]
    public String Title
    {
      get { return GetValue<String>("Title"); }
      set { this["Title"] = value; }
    }

    /// <summary>
    /// <see cref="Field"/> <see cref="DataTypeExtended">data type</see>.
    /// </summary>
    [MetadataProperty(DefaultValue = DataTypeExtended.String)]
    public DataTypeExtended DataType
    {
      get { return GetValue<DataTypeExtended>("DataType"); }
      set { this["DataType"] = value; }
    }

    /// <summary>
    /// Converted field data type.
    /// <c>null</c> will be returned for unknown data types.
    /// </summary>
    public Type SystemType
    {
      // The result depends only on DataType and is not stored. Callers must handle null for data
      // types that have no system type.
      get { return Conversion.DataTypeExtendedToSystemType(DataType); }
    }

    /// <summary>
    /// <para>
    /// Container for accompanying informations which characterize the data represented
    /// by this <see cref="FieldElement">field</see>.
    /// </para>
    /// </summary>
    [MetadataProperty()]
    public DataTypeIndexedInfos DataTypeIndexedInfos
    {
      // A factory is passed here, unlike for DataReference and DataClass. This distinguishes the
      // info container from the resolved reference elements, which can be null.
      get { return GetChild<DataTypeIndexedInfos>("DataTypeIndexedInfos", () => new DataTypeIndexedInfos()); }
      set { SetChild(value, "DataTypeIndexedInfos"); }
    }

    /// <summary>
    /// Application name of the data type.
    /// </summary>
    [Obsolete("Verwende den Datentyp 100 und das Property DataClassName.")]
    [MetadataProperty()]
    public string DataTypeApplicationName
    {
      get { return GetValue<string>("DataTypeApplicationName"); }
      set { this["DataTypeApplicationName"] = value; }
    }

    /// <summary>
    /// <para>
    /// 3-digit number describing the partner id to which this field belongs to.
    /// </para>
    /// <para>
    /// Together with the referenced <see cref="DataReferenceName">data reference name</see> and the <see cref="DataReferencePackageId">data reference package id</see> this represent the reference for the the referenced <see cref="DataReference">data reference element</see>.
    /// </para>
    /// </summary>
    [MetadataProperty()]
    public string DataReferencePartnerId
    {
      get { return GetValue<string>("DataReferencePartnerId"); }
      set { this["DataReferencePartnerId"] = value; }
    }

    /// <summary>
    /// <para>
    /// 2-digit number describing the package id to which this field belongs to.
    /// </para>
    /// <para>
    /// Together with the referenced <see cref="DataReferenceName">data reference name</see> and the <see cref="DataReferencePartnerId">data reference partner id</see> this represent the reference for the the referenced <see cref="DataReference">data reference element</see>.
    /// </para>
    /// </summary>
    [MetadataProperty()]
    public string DataReferencePackageId
    {
      get { return GetValue<string>("DataReferencePackageId"); }
      set { this["DataReferencePackageId"] = value; }
    }

    /// <summary>
    /// Data reference element name.
    /// </summary>
    /// <remarks>
    /// This part of the reference to the data reference element is simply the data reference element name.
    /// It has to be supplemented with the corresponding <see cref="DataReferencePartnerId">partner Id</see> and <see cref="DataReferencePackageId">package Id</see> in order to achieve the whole reference picture.
    /// </remarks>
    [MetadataProperty()]
    public string DataReferenceName
    {
      get { return GetValue<string>("DataReferenceName"); }
      set { this["DataReferenceName"] = value; }
    }

    /// <summary>
    /// <para>
    /// Full name includes all parts of the full qualified name for the referenced <see cref="DataReference"/>.
    /// </para>
    /// <para>
    /// It takes the form [name]_[Partner Id]_[Package Id].
    /// <example>Example: search_998_01.</example>
    /// </para>
    /// </summary>
    public string DataReferenceFullName
    {
      get
      {
        // All three parts must be non-empty, otherwise an empty string comes back and never a
        // partial key. A name "search" with partner "998" and package "01" gives "search_998_01",
        // as the summary above shows.
        if (!string.IsNullOrEmpty(DataReferenceName) && !string.IsNullOrEmpty(DataReferencePartnerId) && !string.IsNullOrEmpty(DataReferencePackageId))
        {
          return Formatting.BuildMetadataSolutionKey(DataReferenceName, DataReferencePartnerId, DataReferencePackageId);
        }
        return "";

      }
      set
      {
        string name;
        string partnerId;
        string packageId;

        // All three parts are overwritten with whatever the parse yields. Assigning a key
        // therefore replaces any earlier name, partner id and package id together, not just the
        // parts that are present.
        Formatting.ParseMetadataSolutionKey(value, out name, out partnerId, out packageId);
        DataReferenceName = name;
        DataReferencePartnerId = partnerId;
        DataReferencePackageId = packageId;
      }
    }

    /// <summary>
    /// <see cref="DataReference">Referenced data reference element</see>.
    /// </summary>
    /// <remarks>
    /// <para>
    /// This element is managed by the meta data (but accessible through this property) and it is set by the meta data solution. <b>Do not</b> set it directly.
    /// </para>
    /// <para>
    /// To get the referenced data reference element, use the function <see cref="Helper.GetReferencedDataReference"/>.
    /// </para>
    /// </remarks>
    /// <example>
    /// <code>
    /// if (currentField.DataReference == null)
    /// {
    ///   //Get the data reference element.
    ///	   IMetadataSolution metadataSolution = ...;
    ///	   currentField.DataReference = Helper.GetReferencedDataReference(currentField, metadataSolution);
    /// }
    /// </code>
    /// </example>
    /// <seealso cref="Helper.GetReferencedDataReference"/>
    /// <seealso cref="DataReferenceName"/>
    /// <seealso cref="DataReferencePartnerId"/>
    /// <seealso cref="DataReferencePackageId"/>
    public DataReference DataReference
    {
      // No factory is passed, so this can be null until the reference has been resolved. The
      // example in the summary tests for null before resolving it.
      get { return GetChild<DataReference>("DataReference"); }
      set { SetChild(value, "DataReference"); }
    }

    /// <summary>
    /// Assembly name to be called by dynamically invoking a generated proxy service call.
    /// </summary>
    [MetadataProperty()]
    public string DataReferenceServiceAssemblyName
    {
      get { return GetValue<string>("DataReferenceServiceAssemblyName"); }
      set { this["DataReferenceServiceAssemblyName"] = value; }
    }

    /// <summary>
    /// Name of proxy service.
    /// </summary>
    /// <remarks>
    /// This value can be build up using the name of the service contract and the character '_'.
    /// In this case the name would be "ServiceName_".
    /// 
    /// This pends for the name of the service and the usage of the character '_' but for nothing else.
    /// </remarks>
    [MetadataProperty()]
    public string DataReferenceServiceClassName
    {
      get { return GetValue<string>("DataReferenceServiceClassName"); }
      set { this["DataReferenceServiceClassName"] = value; }
    }

    /// <summary>
    /// Parameter for the call on the proxy service, if this is requested.
    /// </summary>
    [MetadataProperty()]
    public string DataReferenceServiceParameters
    {
      get { return GetValue<string>("DataReferenceServiceParameters"); }
      set { this["DataReferenceServiceParameters"] = value; }
    }

    /// <summary>
    /// Filter for reference elements.
    /// </summary>
    [MetadataProperty()]
    public string DataReferenceFilter
    {
      get { return GetValue<string>("DataReferenceFilter"); }
      set { this["DataReferenceFilter"] = value; }
    }

    /// <summary>
    /// Additional informations to be saved as field informations.
    /// </summary>
    [MetadataProperty()]
    public InfoFields DataReferenceInfoFields
    {
      // The info fields are requested with a factory in the same way as DataTypeIndexedInfos.
      get { return GetChild<InfoFields>("DataReferenceInfoFields", () => new InfoFields()); }
      set { SetChild(value, "DataReferenceInfoFields"); }
    }

    /// <summary>
    /// Partner id of data class that collects additional common informations for this field.
    /// </summary>
    [MetadataProperty()]
    public string DataClassPartnerId
    {
      get { return GetValue<string>("DataClassPartnerId"); }
      set { this["DataClassPartnerId"] = value; }
    }

    /// <summary>
    /// Package id of data class that collects additional common informations for this field.
    /// </summary>
    [MetadataProperty()]
    public string DataClassPackageId
    {
      get { return GetValue<string>("DataClassPackageId"); }
      set { this["DataClassPackageId"] = value; }
    }

    /// <summary>
    /// Reference to data class (table) that carries additional common informations for this field.
    /// </summary>
    [MetadataProperty()]
    public string DataClassName
    {
      get { return GetValue<string>("DataClassName"); }
      set { this["DataClassName"] = value; }
    }

    /// <summary>
    /// Field property that signals if the underlying data class should be evaluated for validation operations like check of uniqueness.
    /// </summary>
    [MetadataProperty()]
    public bool DataClassAutoValidation
    {
      get { return GetValue<bool>("DataClassAutoValidation"); }
      set { this["DataClassAutoValidation"] = value; }
    }

    /// <summary>
    /// Full name includes all parts of the full qualified name for the referenced <see cref="DataClass"/>.
    /// It takes the form [name]_[Partner Id]_[Package Id].
    /// <example>Example: search_998_01</example>.
    /// </summary>
    public string DataClassFullName
    {
      get
      {
        // This uses the same rule as DataReferenceFullName. A missing name, partner id or package
        // id yields an empty string, not a partial key.
        if (!string.IsNullOrEmpty(DataClassName) && !string.IsNullOrEmpty(DataClassPartnerId) && !string.IsNullOrEmpty(DataClassPackageId))
        {
          return Formatting.BuildMetadataSolutionKey(DataClassName, DataClassPartnerId, DataClassPackageId);
        }
        return "";

      }
      set
      {
        string name;
        string partnerId;
        string packageId;

        // The setter replaces DataClassName, DataClassPartnerId and DataClassPackageId as one
        // unit, whatever the parsed result holds.
        Formatting.ParseMetadataSolutionKey(value, out name, out partnerId, out packageId);
        DataClassName = name;
        DataClassPartnerId = partnerId;
        DataClassPackageId = packageId;
      }
    }

    /// <summary>
    /// <para>
    /// <see cref="DataClass">Referenced data class element</see>.
    /// </para>
    /// <para>
    /// This element is managed by the meta data (but accessible through this property) and it is set by the meta data solution. <b>Do not</b> set it directly. 
    /// </para>
    /// <para>
    /// To get the referenced data class element, use the function <see cref="Helper.GetReferencedDataClass"/>.
    /// </para>
    /// </summary>
    /// <example>
    /// <code>
    /// if (currentField.DataClass == null)
    /// {
    ///   //Get the data class element.
    ///	  IMetadataSolution metadataSolution = ...;
    ///	  currentField.DataClass = Helper.GetReferencedDataClass(currentField, metadataSolution);
    /// }
    /// </code>
    /// </example>
    /// <seealso cref="Helper.GetReferencedDataClass"/>
    /// <seealso cref="DataClassName"/>
    /// <seealso cref="DataClassPartnerId"/>
    /// <seealso cref="DataClassPackageId"/>
    public DataClass DataClass
    {
      // Like DataReference, this child has no factory and may be null until the data class has
      // been resolved.
      get { return GetChild<DataClass>("DataClass"); }
      set { SetChild(value, "DataClass"); }
    }

    /// <summary>
    /// <para>
    /// Decimal places to be formatted for <see cref="DataTypeExtended">data type</see> <b>Number</b> or <b>Currency</b>.
    /// </para>
    /// <para>
    /// <b>Allowed value are from 0 to 8. The default is 2</b>.
    /// </para>
    /// </summary>
    [MetadataProperty(DefaultValue = (short)2)]
    public short DecimalPlaces
    {
      // The 0 to 8 range in the summary is not enforced by this setter or by Validate. Any short
      // value is stored as given.
      get { return GetValue<short>("DecimalPlaces"); }
      set { this["DecimalPlaces"] = value; }
    }

    /// <summary>
    /// If set, it defines from where to get the value for the maximal decimal places for this field. The value is searched
    /// in the parent elements. If not found, the value of <see cref="IsDecimalPlacesDefinitionInParent"/> will be used.
    /// </summary>
    [MetadataProperty()]
    public bool IsDecimalPlacesDefinitionInParent
    {
      get { return GetValue<bool>("IsDecimalPlacesDefinitionInParent"); }
      set { this["IsDecimalPlacesDefinitionInParent"] = value; }
    }

    /// <summary>
    /// Name of a previous defined field, to get from it the value for the maximal decimal places for this field.
    /// </summary>
    [MetadataProperty()]
    public String DecimalPlacesDefinedByField
    {
      get { return GetValue<String>("DecimalPlacesDefinedByField"); }
      set { this["DecimalPlacesDefinedByField"] = value; }
    }

    /// <summary>
    /// Filter type.
    /// </summary>
    [MetadataProperty(DefaultValue = FilterType.Disabled)]
    public FilterType FilterType
    {
      get { return GetValue<FilterType>("FilterType"); }
      set { this["FilterType"] = value; }
    }

    /// <summary>
    /// First filter value.
    /// </summary>
    [MetadataProperty()]
    public string FilterValue1
    {
      get { return GetValue<string>("FilterValue1"); }
      set { this["FilterValue1"] = value; }
    }

    /// <summary>
    /// Second filter value.
    /// </summary>
    [MetadataProperty()]
    public string FilterValue2
    {
      get { return GetValue<string>("FilterValue2"); }
      set { this["FilterValue2"] = value; }
    }

    /// <summary>
    /// Calculated, localizable title.
    /// </summary>
    /// <remarks>
    /// This title only exists at runtime and it is calculated from <see cref="FieldElement.Title"/>.
    /// </remarks>
    [MetadataProperty(IsLocalizable = true)]
    [SDataProperty(IsLocalized = true)]
    public string CalculationTitle
    {
      get { return GetValue<string>("CalculationTitle"); }
      set { this["CalculationTitle"] = value; }
    }

    /// <summary>
    /// Calculated field data type.
    /// </summary>
    [MetadataProperty(DefaultValue = DataTypeSimple.String)]
    public DataTypeSimple CalculationDataType
    {
      get { return GetValue<DataTypeSimple>("CalculationDataType"); }
      set { this["CalculationDataType"] = value; }
    }

    /// <summary>
    /// Calculated field value.
    /// </summary>
    [MetadataProperty]
    public string CalculationValue
    {
      get { return GetValue<string>("CalculationValue"); }
      set { this["CalculationValue"] = value; }
    }

    /// <summary>
    /// <para>
    /// Number of decimal places to be calculated.
    /// </para>
    /// <para>
    /// <b>Allowed value are from 0 to 8. The default is 2</b>.
    /// </para>
    /// </summary>
    [MetadataProperty(DefaultValue = 2)]
    public short CalculationDecimalPlaces
    {
      get { return GetValue<short>("CalculationDecimalPlaces"); }
      set { this["CalculationDecimalPlaces"] = value; }
    }

    /// <summary>
    /// <para>
    /// Indicates, if the filter is active or not.
    /// </para>
    /// <para>
    /// If the filter is active, it can leads to a reduction of the data set.
    /// </para>
    /// <para>
    /// If the filter is inactive, it has no effect to the data set.  
    /// </para>
    /// </summary>
    /// <remarks>
    /// A field has three filters: one from the meta data, one made by the user - the so-called adHoc filter - and one inherited
    /// from a searcher. This <see cref="IsFilterActive"/> property indicates, which filters are applied when getting data from the server.
    /// <para>
    /// <list type="bullet">
    ///   <item>From meta data: <see cref="FilterType"/>, <see cref="FilterValue1">first value</see> and <see cref="FilterValue2">second value</see></item>
    ///   <item><see cref="AdHocFilter">User defined filter</see></item>
    ///   <item>Filter from a searcher.</item>
    /// </list>
    /// </para> 
    /// </remarks>
    public bool IsFilterActive
    {
      // Unlike most properties here, this one carries no MetadataProperty attribute.
      get { return GetValue<bool>("IsFilterActive"); }
      set { this["IsFilterActive"] = value; }
    }

    /// <summary>
    /// Field width in pixel.
    /// </summary>
    [MetadataProperty(DefaultValue = 150)]
    public int Width
    {
      get { return GetValue<int>("Width"); }
      set { this["Width"] = value; }
    }

    /// <summary>
    /// Visibility.
    /// </summary>
    [MetadataProperty(DefaultValue = Visibility.Visible)]
    public Visibility Visibility
    {
      get { return GetValue<Visibility>("Visibility"); }
      set { this["Visibility"] = value; }
    }

    /// <summary>
    /// Position.
    /// </summary>
    [MetadataProperty()]
    public int Position
    {
      get { return GetValue<int>("Position"); }
      set { this["Position"] = value; }
    }

    /// <summary>
    /// If this field is a <see cref="FieldElement.IsFavorite">favourite</see> field.
    /// </summary>
    [MetadataProperty()]
    public bool IsFavorite
    {
      get { return GetValue<bool>("IsFavorite"); }
      set { this["IsFavorite"] = value; }
    }

    /// <summary>
    /// Field value alignment.
    /// </summary>
    [MetadataProperty(DefaultValue = Alignment.Left)]
    public Alignment Alignment
    {
      get { return GetValue<Alignment>("Alignment"); }
      set { this["Alignment"] = value; }
    }

    /// <summary>
    /// Traffic ligth type.
    /// </summary>
    [MetadataProperty(DefaultValue = TrafficLightType.Disabled)]
    public TrafficLightType TrafficLight
    {
      get { return GetValue<TrafficLightType>("TrafficLight"); }
      set { this["TrafficLight"] = value; }
    }


    /// <summary>
    /// Typ of valuation.
    /// </summary>
    [MetadataProperty(DefaultValue = TrafficLightValuation.BigRed)]
    public TrafficLightValuation TrafficLightValuation
    {
      get { return GetValue<TrafficLightValuation>("TrafficLightValuation"); }
      set { this["TrafficLightValuation"] = value; }
    }

    /// <summary>
    /// Limit for the value when this field should be shown as green.
    /// </summary>
    /// <remarks>
    /// The value will be interpreted by <see cref="FieldElement.DataType">data type</see>.
    /// </remarks>
    [MetadataProperty]
    public object TrafficLightLimitGreen
    {
      // The limit is stored as a raw object with no typed conversion. Readers must interpret it
      // according to DataType.
      get { return this["TrafficLightLimitGreen"]; }
      set { this["TrafficLightLimitGreen"] = value; }
    }

    /// <summary>
    /// Should this field be shown as green when the current value is equal to green limit?
    /// </summary>
    [MetadataProperty(DefaultValue = true)]
    public bool IsTrafficLightLimitGreenInclusive
    {
      get { return GetValue<bool>("IsTrafficLightLimitGreenInclusive"); }
      set { this["IsTrafficLightLimitGreenInclusive"] = value; }
    }


    /// <summary>
    /// Limit for the value when this field should be shown as yellow.
    /// </summary>
    /// <remarks>
    /// The value will be interpreted by <see cref="FieldElement.DataType">data type</see>.
    /// </remarks>
    [MetadataProperty]
    public object TrafficLightLimitYellow
    {
      // Like the green limit, this is an untyped value that is read according to DataType.
      get { return this["TrafficLightLimitYellow"]; }
      set { this["TrafficLightLimitYellow"] = value; }
    }


    /// <summary>
    /// Should this field be shown as yellow when the current value is equal to yellow limit?
    /// </summary>
    [MetadataProperty(DefaultValue = true)]
    public bool IsTrafficLightLimitYellowInclusive
    {
      get { return GetValue<bool>("IsTrafficLightLimitYellowInclusive"); }
      set { this["IsTrafficLightLimitYellowInclusive"] = value; }
    }

    /// <summary>
    /// Traffic light dialog title.
    /// </summary>
    /// <remarks>
    /// Only used when using traffic light type <see cref="TrafficLightType.DialogInfoIcon"/>.
    /// </remarks>
    [MetadataProperty(IsLocalizable = true)]
    [SDataProperty(IsLocalized = true)]
    public string TrafficLightParameter1
    {
      get { return GetValue<String>("TrafficLightParameter1"); }
      set { this["TrafficLightParameter1"] = value; }
    }

    /// <summary>
    /// Traffic light parameter 1 data type.
    /// </summary>
    /// <remarks>
    /// Only used when using traffic light type <see cref="TrafficLightType.DialogInfoIcon"/>.
    /// </remarks>
    [MetadataProperty(DefaultValue = DataTypeSimple.String)]
    public DataTypeSimple TrafficLightParameter1DataType
    {
      get { return GetValue<DataTypeSimple>("TrafficLightParameter1DataType"); }
      set { this["TrafficLightParameter1DataType"] = value; }
    }

    /// <summary>
    /// Traffic light parameter 1 data type value.
    /// </summary>
    /// <remarks>
    /// Only used when using traffic light type <see cref="TrafficLightType.DialogInfoIcon"/>.
    /// </remarks>
    [MetadataProperty()]
    public object TrafficLightParameter1Value
    {
      // The value is kept untyped. TrafficLightParameter1DataType describes how it is meant to be
      // read.
      get { return this["TrafficLightParameter1Value"]; }
      set { this["TrafficLightParameter1Value"] = value; }
    }

    /// <summary>
    /// Traffic light parameter 1 decimal places.
    /// </summary>
    /// <remarks>
    /// Only used when using traffic light type <see cref="TrafficLightType.DialogInfoIcon"/>.
    /// </remarks>
    [MetadataProperty(DefaultValue = 2)]
    public short TrafficLightParameter1DecimalPlaces
    {
      get { return GetValue<short>("TrafficLightParameter1DecimalPlaces"); }
      set { this["TrafficLightParameter1DecimalPlaces"] = value; }
    }


    /// <summary>
    /// Trafficlight parameter 2 value type.
    /// </summary>
    /// <remarks>
    /// Only used when using traffic light type <see cref="TrafficLightType.DialogInfoIcon"/>.
    /// </remarks>
    [MetadataProperty(IsLocalizable = true)]
    [SDataProperty(IsLocalized = true)]
    public string TrafficLightParameter2
    {
      get { return GetValue<String>("TrafficLightParameter2"); }
      set { this["TrafficLightParameter2"] = value; }
    }

    /// <summary>
    /// Traffic light parameter 2 data type.
    /// </summary>
    /// <remarks>
    /// Only used when using traffic light type <see cref="TrafficLightType.DialogInfoIcon"/>.
    /// </remarks>
    [MetadataProperty(DefaultValue = DataTypeSimple.String)]
    public DataTypeSimple TrafficLightParameter2DataType
    {
      get { return GetValue<DataTypeSimple>("TrafficLightParameter2DataType"); }
      set { this["TrafficLightParameter2DataType"] = value; }
    }

    /// <summary>
    /// Traffic light parameter 2 data type value.
    /// </summary>
    /// <remarks>
    /// Only used when using traffic light type <see cref="TrafficLightType.DialogInfoIcon"/>.
    /// </remarks>
    [MetadataProperty()]
    public object TrafficLightParameter2Value
    {
      // The value is kept untyped. TrafficLightParameter2DataType describes how it is meant to be
      // read.
      get { return this["TrafficLightParameter2Value"]; }
      set { this["TrafficLightParameter2Value"] = value; }
    }

    /// <summary>
    /// Traffic light parameter 2 decimal places.
    /// </summary>
    /// <remarks>
    /// Only used when using traffic light type <see cref="TrafficLightType.DialogInfoIcon"/>.
    /// </remarks>
    [MetadataProperty(DefaultValue = 2)]
    public short TrafficLightParameter2DecimalPlaces
    {
      get { return GetValue<short>("TrafficLightParameter2DecimalPlaces"); }
      set { this["TrafficLightParameter2DecimalPlaces"] = value; }
    }


    /// <summary>
    /// Field is available with all <see cref="MobileSapProfile">profiles</see>.
    /// </summary>
    [MetadataProperty()]
    public bool IsTrafficLightAvailable
    {
      get { return GetValue<bool>("IsTrafficLightAvailable"); }
      set { this["IsTrafficLightAvailable"] = value; }
    }

    /// <summary>
    /// The property indicates whether the current user has the permission to read values of this field or not.
    /// </summary>
    public bool HasReadPermission
    {
      // This property has no MetadataProperty attribute, unlike the stored metadata settings.
      get { return GetValue<bool>("HasReadPermission"); }
      set { this["HasReadPermission"] = value; }
    }

    /// <summary>
    /// Temporarily filter.
    /// </summary>
    public FieldFilter AdHocFilter
    {
      // No factory is passed, so this child can be null when no user filter has been set.
      get { return GetChild<FieldFilter>("AdHocFilter"); }
      set { SetChild(value, "AdHocFilter"); }
    }

    /// <summary>
    /// Indicate if the field is an artificial one, by calculating the spacial field "DisplayExpression".
    /// </summary>
    /// <remarks>
    /// If set to false, the filter will be executed in memory, when the <see cref="FilterType">type of the filter</see> is not <see cref="FilterType.Disabled"/>.
    /// </remarks>
    [MetadataProperty()]
    public bool IsOnlyForFilter
    {
      get { return GetValue<bool>("IsOnlyForFilter"); }
      set { this["IsOnlyForFilter"] = value; }
    }

    #endregion Properties

    #region Validation methods
    /// <summary>
    /// Validates the element.
    /// </summary>
    /// <exception cref="ValidationException">thrown when a property is not valid or when a child validation throws an exception.</exception>
    /// <see cref="MetadataElement.Validate()"/>
    public override void Validate()
    {
      // Only Name is validated by this class. It goes through Validate(string), so the base checks
      // for that property run as well.
      Validate("Name");
    }

    /// <summary>
    /// Evaluates the validation of the object elements.
    /// </summary>
    /// <returns><c>SortedList</c> with keys of elements that have problems and the corresponding exception</returns>
    public override SortedList<string, ValidationException> EvalValidate()
    {
      // The base result list is filled first and the Name problem is added to it afterwards. A
      // subclass overriding this should likewise start from the base result.
      SortedList<string, ValidationException> ret = base.EvalValidate();
      EvalValidate(ret, "Name");
      return ret;
    }

    /// <summary>
    /// Validates a property of the element.
    /// </summary>
    /// <param name="propertyName">Property to validate.</param>
    /// <exception cref="ValidationException">Thrown when a property is not valid or when a child validation throws an exception.</exception>
    /// <see cref="MetadataElement.Validate(string)"/>
    public override void Validate(string propertyName)
    {
      // Base validation runs first, so a failure in the base element is raised before Name is
      // checked. Property names not listed in the switch get only the base validation.
      base.Validate(propertyName);

      switch (propertyName)
      {
        case "Name":
          ValidationHelper.ValidateName("Name", Name, true);
          break;
      }
    }

    /// <summary>
    /// Gets the properties relevant for an additional check when appending one object tree to an existing one.
    /// </summary>
    /// <returns>List with properties to check.</returns>
    /// <see cref="MetadataElement.Validate(string)"/>
    public override List<string> GetPropertiesForAppending()
    {
      // These property names are compared when one object tree is appended to another. They extend
      // the base list, so removing the base call would drop the base properties from that check.
      List<string> list = base.GetPropertiesForAppending();
      list.Add("Name");
      list.Add("Position");
      list.Add("Visibility");
      list.Add("DoAppendTo");
      return list;
    }
    #endregion Validation methods

    #region interactive methods
    /// <summary>
    /// Returns a user defined filter element.
    /// </summary>
    /// <returns>Filter element with user defined filter informations.</returns>
    public FieldFilter GetFilter()
    {
      // The filter is built from the metadata filter settings only. AdHocFilter and IsFilterActive
      // are not consulted. Later changes to this field do not update a filter that was already
      // returned.
      FieldFilter filterField = new FieldFilter();
      filterField.FieldName = Name;
      filterField.FilterType = FilterType;
      filterField.FilterValue1 = FilterValue1;
      filterField.FilterValue2 = FilterValue2;
      // CalculationValue is carried along, so the filter keeps the calculated value next to the
      // two filter values.
      filterField.CalculationValue = CalculationValue;
      return filterField;
    }
    #endregion interactive methods

    #region überschriebene basis methoden

    public override string ToString()
    {
      // DataType is printed by its enumeration member name. A null Name prints as empty.
      return String.Format("FieldElement: Name={0}, DataType={1}", Name, DataType);
    }

    #endregion überschriebene basis methoden
  }
}
