/*
 * Describes one parameter of a business process as a metadata element whose values live in the
 * base container under string keys, read with GetValue and written through the indexer. The
 * capacity constructors reserve three extra slots and run Initialize, which sets Name as the only
 * key and fills defaults for OrderPosition, DataType and IsRequired. The container constructor
 * only sets the key. Validate throws on the first bad property, while EvalValidate gathers results
 * into a sorted report, and both go through the per-property rules in Validate(string).
 */
using System;
using System.Collections.Generic;

using Renlarex.Core.Data;

using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Properties;

namespace Renlarex.Shared.RealTimeData.Common
{
	/// <summary>
	/// Container für BusinessProcessParameter-Metadaten
	/// </summary>
	[Serializable]
    [MetadataType]
	public class BusinessProcessParameter : MetadataElement
	{
    #region Constructors

		/// <summary>
		/// Stellt ein Container für BusinessProcessParameter-Metadaten zur Verfügung.
		/// </summary>
        public BusinessProcessParameter() : this(0, 0) { }
		/// <summary>
		/// Stellt ein Container für BusinessProcessParameter-Metadaten zur Verfügung.
		/// </summary>
		/// <param name="capacity">Leistungsoptimierung: Anzahl vorausgesehener intern verwalteter Eigenschaften</param>
		/// <param name="childrenCapacity">Leistungsoptimierung: Anzahl vorausgesehener Unterelemente</param>
        public BusinessProcessParameter(int capacity, int childrenCapacity) : base(capacity + DefaultValuesCount, childrenCapacity) { Initialize(); }
		/// <summary>
		/// Stellt ein Container für BusinessProcessParameter-Metadaten zur Verfügung.
		/// </summary>
		/// <param name="container">Ursprungscontainer für Metadaten</param>
        public BusinessProcessParameter(IDataContainerElement container) : base(container) { SetKeyElements(_keyElements); }
       
        /// <summary>
        /// Only the capacity constructors reach this method, and the parameterless one chains to
        /// them, so a parameter wrapped around an existing container gets no defaults from here.
        /// </summary>
        private void Initialize()
        {
            SetKeyElements(_keyElements);
            // The value is cast to short so the stored value has the same type that the
            // OrderPosition property reads and its DefaultValue attribute declares.
            Fill("OrderPosition", (short)0);
            Fill("DataType", Enumerations.DataTypeBusinessProcessParameter.String);
            Fill("IsRequired", true);
        }
    
    #endregion Constructors

    #region shared properties

    /// <summary>
    /// Matches the three Fill calls in Initialize: with capacity 0 the base container is created
    /// with room for 3 values, so keep both in step.
    /// </summary>
    private const int DefaultValuesCount = 3;
    /// <summary>
    /// Name alone forms the key, which is why the Name setter calls OnKeyChanged.
    /// </summary>
    private static readonly string[] _keyElements = { "Name" };

    #endregion shared properties

        #region Properties

		/// <summary>
		/// Name
		/// </summary>
		[MetadataProperty()]
        public string Name { get { return GetValue<string>("Name"); } set { this["Name"] = value; OnKeyChanged(); } }

		/// <summary>
		/// Title
		/// </summary>
		[MetadataProperty(IsLocalizable=true)]
        public string Title { get { return GetValue<string>("Title"); } set { this["Title"] = value; } }

		/// <summary>
		/// Bildschirmposition
		/// </summary>
		[MetadataProperty(DefaultValue=(short)0)]
        public short OrderPosition { get { return GetValue<short>("OrderPosition"); } set { this["OrderPosition"] = value; } }

		/// <summary>
		/// Typ der Parameterwerte
		/// </summary>
		[MetadataProperty(DefaultValue=Enumerations.DataTypeBusinessProcessParameter.String)]
        public Enumerations.DataTypeBusinessProcessParameter DataType { get { return GetValue<Enumerations.DataTypeBusinessProcessParameter>("DataType"); } set { this["DataType"] = value; } }

		/// <summary>
		/// Eingabe erforderlich
		/// </summary>
		[MetadataProperty(DefaultValue=true)]
        public bool IsRequired { get { return GetValue<bool>("IsRequired"); } set { this["IsRequired"] = value; } }

        /// <summary>
		/// Wert berechnet
		/// </summary>
		[MetadataProperty()]
        public bool IsFieldCalculated { get { return GetValue<bool>("IsFieldCalculated"); } set { this["IsFieldCalculated"] = value; } }

        /// <summary>
        /// der Wert des Parameters
        /// </summary>
        [MetadataProperty]
        public object Value { get { return this["Value"]; } set { this["Value"] = value; } }
    

    #endregion Properties

    #region Validation

        /// <summary>
        /// Überprüft den Inhalt aller Eigenschaften. 
        /// </summary>
        public override void Validate()
        {
            Validate("Name");
            Validate("Title");
            Validate("OrderPosition");
            Validate("DataType");
            // Runs after DataType, so a parameter whose DataType is 0 fails on that check before
            // the IsFieldCalculated rule, which also reads DataType, is reached.
            Validate("IsFieldCalculated");
        }

        /// <summary>
        /// Überprüft den Inhalt aller Eigenschaften und gibt die Fehler als Liste zurück. 
        /// </summary>
        public override SortedList<string, ValidationException> EvalValidate()
        {
            // Starts from the report built by the base class, then adds the same five properties
            // in the same order as Validate.
            SortedList<string, ValidationException> errorReport = base.EvalValidate();
            EvalValidate(errorReport, "Name");
            EvalValidate(errorReport, "Title");
            EvalValidate(errorReport, "OrderPosition");
            EvalValidate(errorReport, "DataType");
            EvalValidate(errorReport, "IsFieldCalculated");
            return errorReport;
        }

        /// <summary>
        /// Überprüft den Inhalt der angegebenen Eigenschaft.
        /// </summary>
        public override void Validate(string propertyName)
        {
            // The base rules for the property run first, then the switch adds the checks specific
            // to this type. Names not listed get only the base check.
            base.Validate(propertyName);
            switch (propertyName)
            {
                case "Name":
                    ValidationHelper.ValidateName("Name", Name, true);
                    break;
                case "Title":
                    ValidationHelper.NullValidation("Title", Title);
                    ValidationHelper.StringLengthValidation("Title", Title, MetadataConstants.MaxTitleLength);
                    break;
                case "OrderPosition":
                    ValidationHelper.ValidateNegativeValue("OrderPosition", OrderPosition);
                    break;
                case "DataType":
                    // The literal 0 converts implicitly to the enum type, so only the enum member
                    // with value 0 fails here.
                    if (DataType == 0)
                    {
                        throw new ValidationNullException("DataType");
                    }
                    break;
                case "IsFieldCalculated":
                    // A calculated value is only allowed with DataSourceFieldName.
                    // IsFieldCalculated true with DataType String throws, true with
                    // DataSourceFieldName passes, and false passes for any DataType.
                    if (IsFieldCalculated && DataType != Enumerations.DataTypeBusinessProcessParameter.DataSourceFieldName)
                    {
                        // The exception carries the property name, its current value (always true
                        // here) and the resource message formatted with the property name.
                        throw new ValidationException("IsFieldCalculated", IsFieldCalculated,
                            String.Format(Resources.Error_IsFieldCaculatedTrue, "IsFieldCalculated"));
                    }
                    break;
                default: break;
            }
        }
        #endregion Validation

        #region ToString
        /// <summary>
        /// Zeichenfolgendarstellung.
        /// </summary>
        public override string ToString()
        {
            // Shows only Name, the single key element.
            return String.Format("BusinessProcessParameter: Name={0}", this.Name);
        }
        #endregion ToString
    }
}
