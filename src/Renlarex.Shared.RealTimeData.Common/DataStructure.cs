/*
 * Holds the metadata of a data structure: assembly and class names, a filter string, an OnLoad
 * macro collection, a field collection and two detail collections (nested structures and
 * references), all kept in the base object's keyed value and child store. Validate throws at the
 * first problem, while EvalValidate runs the same checks and gathers each error in a sorted list.
 * When AppendToPackageId is set, an empty field list is accepted and the per-property check skips
 * every property outside GetPropertiesForAppending. GetNamedParameters turns the fields into named
 * parameters and splits range fields into two.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml.Serialization;
using Renlarex.Core.Data;
using Renlarex.Core.Tools;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Properties;

namespace Renlarex.Shared.RealTimeData.Common
{
    [Serializable]
    [MetadataType]
    public class DataStructure : DataObjectBase
    {
        private const int DefaultChildrenCount = 2; // set the value that corresponds with numbers of added children in Initialize()

        /// <summary>
        /// Delegates with zero capacities, so Initialize still runs and both detail collections
        /// exist at once; Fields and OnLoad are not filled here, and their getters pass a factory
        /// for the case that none is stored.
        /// </summary>
        public DataStructure()
            : this(0, 0)
        {
        }

        /// <summary>
        /// The child capacity is raised by DefaultChildrenCount so it also covers the two children
        /// Initialize fills, e.g. a requested 3 becomes 5.
        /// </summary>
        public DataStructure(int capacity, int childrenCapacity)
            : base(capacity, childrenCapacity + DefaultChildrenCount)
        {
            Initialize();
        }

        /// <summary>
        /// Wraps an existing container and skips Initialize; each detail collection is set to a new
        /// empty one only when its getter yields null, so loaded children are kept.
        /// </summary>
        public DataStructure(IDataContainerElement container)
            : base(container)
        {
            if (DetailDataStructures == null)
            {
                DetailDataStructures = new DataStructures();
            }
            if (DetailDataStructureReferences == null)
            {
                DetailDataStructureReferences = new DataStructureReferences();
            }
        }

        /// <summary>
        /// Must fill exactly as many children as DefaultChildrenCount counts; only the capacity
        /// constructor calls it.
        /// </summary>
        private void Initialize()
        {
            FillChild("DetailDataStructures", new DataStructures());
            FillChild("DetailDataStructureReferences", new DataStructureReferences());
        }

        #region Properties

        [MetadataProperty]
        public string BusinessAssemblyName
        {
            get { return GetValue<string>("BusinessAssemblyName"); }
            set { this["BusinessAssemblyName"] = value; }
        }

        [MetadataProperty]
        public string BusinessClassName
        {
            get { return GetValue<string>("BusinessClassName"); }
            set { this["BusinessClassName"] = value; }
        }

        [MetadataProperty(IsLocalizable = true)]
        public DataStructureFields Fields
        {
            get { return GetChild<DataStructureFields>("Fields", () => new DataStructureFields()); }
            set { SetChild(value, "Fields"); }
        }

        [MetadataProperty]
        public DataStructureReferences DetailDataStructureReferences
        {
            get { return GetChild<DataStructureReferences>("DetailDataStructureReferences", () => new DataStructureReferences()); }
            set { SetChild(value, "DetailDataStructureReferences"); }
        }

        [MetadataProperty]
        public DataStructures DetailDataStructures
        {
            get { return GetChild<DataStructures>("DetailDataStructures", () => new DataStructures()); }
            set { SetChild(value, "DetailDataStructures"); }
        }

        [MetadataProperty]
        public string DataClassFilterValues
        {
            get { return GetValue<string>("DataClassFilterValues"); }
            set { this["DataClassFilterValues"] = value; }
        }

        [MetadataProperty]
        public Macros OnLoad
        {
            get { return GetChild<Macros>("OnLoad", () => new Macros()); }
            set { SetChild(value, "OnLoad"); }
        }

        #endregion


        #region Overrides
        /// <summary>
        /// Runs the base checks first, then requires at least one field unless AppendToPackageId is
        /// set, then checks references before fields through the per-property overload, so a clash
        /// between the two is reported under DetailDataStructureReferences.
        /// </summary>
        public override void Validate()
        {
            base.Validate();

            if (String.IsNullOrEmpty(AppendToPackageId))
            {
                if (Fields == null || Fields.Count == 0)
                {
                    throw new ValidationRequiredCollectionEmptyException("Fields");
                }
            }

            //validate children
            Validate("DetailDataStructureReferences");
            Validate("Fields");
        }

        /// <summary>
        /// Mirrors Validate but adds each error to the list returned by the base instead of
        /// throwing, so a caller gets every problem at once.
        /// </summary>
        public override System.Collections.Generic.SortedList<string, ValidationException> EvalValidate()
        {
            System.Collections.Generic.SortedList<string, ValidationException> exceptions = base.EvalValidate();

            if (String.IsNullOrEmpty(AppendToPackageId))
            {
                if (Fields == null || Fields.Count == 0)
                {
                    AddValidationError(exceptions, new ValidationRequiredCollectionEmptyException("Fields"));
                }
            }

            //validate children
            EvalValidate(exceptions, "DetailDataStructureReferences");
            EvalValidate(exceptions, "Fields");

            return exceptions;
        }

        /// <summary>
        /// With AppendToPackageId set, a property not named by GetPropertiesForAppending is skipped
        /// entirely, base checks included, so only the base list plus Fields and
        /// DetailDataStructureReferences are checked.
        /// </summary>
        public override void Validate(string propertyName)
        {
            if (!String.IsNullOrEmpty(AppendToPackageId))
            {
                if (!GetPropertiesForAppending().Contains(propertyName))
                {
                    return;
                }
            }

            base.Validate(propertyName);

            switch (propertyName)
            {
                // Each reference is validated on its own, then its virtual field name must be
                // unique among the references and must not equal any field name; the fields go
                // into the same list, so a reference named Kunde next to a field named Kunde
                // throws here, and two fields sharing one name also throw here.
                case "DetailDataStructureReferences":
                    //children
                    if (DetailDataStructureReferences != null && DetailDataStructureReferences.Count > 0)
                    {
                        var fieldNames = new List<string>();

                        foreach (DataStructureReference dataStructureReference in DetailDataStructureReferences)
                        {
                            dataStructureReference.Validate();

                            if (fieldNames.Contains(dataStructureReference.VirtualFieldName))
                            {
                                throw new ValidationException(propertyName, DetailDataStructureReferences.ToString(), string.Format(Resources.FieldOrReferenceAlreadyExists, dataStructureReference.VirtualFieldName));
                            }

                            fieldNames.Add(dataStructureReference.VirtualFieldName);
                        }

                        //compare to fields
                        if (Fields != null && Fields.Count > 0)
                        {
                            foreach (DataStructureField dataField in Fields)
                            {
                                if (fieldNames.Contains(dataField.Name))
                                {
                                    throw new ValidationException(propertyName, Fields.ToString(), string.Format(Resources.FieldOrReferenceAlreadyExists, dataField.Name));
                                }

                                fieldNames.Add(dataField.Name);
                            }
                        }
                    }
                    break;
                // The same name check run from the field side: fields are validated and checked
                // for duplicates first, then each reference name is compared against them, so
                // either case rejects a clash between a field and a reference.
                case "Fields":
                    //children
                    if (Fields != null && Fields.Count > 0)
                    {
                        var fieldNames = new List<string>();

                        foreach (var dataField in Fields)
                        {
                            dataField.Validate();

                            if (fieldNames.Contains(dataField.Name))
                            {
                                throw new ValidationException(propertyName, Fields.ToString(), string.Format(Resources.FieldOrReferenceAlreadyExists, dataField.Name));
                            }

                            fieldNames.Add(dataField.Name);
                        }

                        //compare to references
                        if (DetailDataStructureReferences != null && DetailDataStructureReferences.Count > 0)
                        {
                            foreach (var dataStructureReference in DetailDataStructureReferences)
                            {
                                if (fieldNames.Contains(dataStructureReference.VirtualFieldName))
                                {
                                    throw new ValidationException(propertyName, DetailDataStructureReferences.ToString(), string.Format(Resources.FieldOrReferenceAlreadyExists, dataStructureReference.VirtualFieldName));
                                }

                                fieldNames.Add(dataStructureReference.VirtualFieldName);
                            }

                        }
                    }
                    break;
            }
        }

        /// <summary>
        /// Builds one parameter per field from its name, simple data type and default value; a
        /// field with IsFromTo yields two, suffixed Von and Bis, so a range field Datum gives
        /// DatumVon and DatumBis with the same default. A null field list gives an empty result.
        /// </summary>
        public NamedParameters GetNamedParameters()
        {
            var namedParameters = new NamedParameters();

            if (Fields != null)
            {
                foreach (var field in Fields)
                {
                    if (field.IsFromTo)
                    {
                        namedParameters.Add(new NamedParameter() { Name = field.Name + "Von", DataType = field.DataTypeSimple, Value = field.DefaultValue });
                        namedParameters.Add(new NamedParameter() { Name = field.Name + "Bis", DataType = field.DataTypeSimple, Value = field.DefaultValue });
                    }
                    else
                    {
                        namedParameters.Add(new NamedParameter() { Name = field.Name, DataType = field.DataTypeSimple, Value = field.DefaultValue });
                    }
                }
            }

            return namedParameters;
        }

        /// <summary>
        /// Adding both collections to the base list is what lets Validate(string) still check
        /// fields and references on an appending structure.
        /// </summary>
        public override List<string> GetPropertiesForAppending()
        {
            var properties = base.GetPropertiesForAppending();

            properties.Add("Fields");
            properties.Add("DetailDataStructureReferences");

            return properties;
        }

        public override string ToString()
        {
            return String.Format("DataStructure: Name={0}, KeyValue={1}", Name, KeyValue);
        }
        #endregion
    }
}
