using System;
using System.Linq;
using System.Collections.Generic;
using JetBrains.Annotations;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Utilities;
using PartType = Renlarex.Shared.RealTimeData.Common.Enumerations.PartType;

namespace Renlarex.Shared.RealTimeData.Common
{
	/// <summary>
	/// Prescribes key field
	/// </summary>
	[Serializable]
	[MetadataType]
	public class SelectionPart : Part
	{
		/// <summary>
		/// Six defaults are filled by Initialize, so the capacity passed to the base is raised by
		/// that count.
		/// </summary>
		private const int DefaultValuesCount = 6;

		#region ctor



		/// <summary>
		/// Ctor
		/// </summary>
		public SelectionPart()
			: this(0, 0)
		{
		}

		/// <summary>
		/// Ctor
		/// </summary>
		/// <param name="capacity">default value: 0</param>
		/// <param name="childrenCapacity">default value: 0</param>
		public SelectionPart(int capacity, int childrenCapacity)
			: base(capacity + DefaultValuesCount, childrenCapacity)
		{
			// Only the capacity constructor fills defaults; the container constructor keeps the
			// loaded values.
			Initialize();
		}

		/// <summary>
		/// Ctor
		/// </summary>
		/// <param name="container"></param>
		public SelectionPart(IDataContainerElement container)
			: base(container)
		{
		}

		private void Initialize()
		{
			Fill(nameof(Type), PartType.Selection);
			Fill(nameof(ShowOnlyWhenCalled), false);
			Fill(nameof(Height), 600);
			Fill(nameof(MinimumHeight), 120);
			Fill(nameof(Width), 600);
			Fill(nameof(MinimumWidth), 300);
		}
		#endregion

		#region properties

		public DataStructure DataStructure { get => GetChild<DataStructure>(); set => SetChild(value); }

		/// <summary>
		/// For serialization
		/// </summary>
		[MetadataProperty]
		public string DataStructurePartnerId { get => GetValue<string>(); set => this[nameof(DataStructurePartnerId)] = value; }

		/// <summary>
		/// For serialization
		/// </summary>
		[MetadataProperty]
		public string DataStructurePackageId { get => GetValue<string>(); set => this[nameof(DataStructurePackageId)] = value; }

		/// <summary>
		/// For serialization
		/// </summary>
		[MetadataProperty]
		public string DataStructureName { get => GetValue<string>(); set => this[nameof(DataStructureName)] = value; }

		// no serialization
		public string DataStructureFullName
		{
			get
			{
				// Yields an empty string unless name, partner id and package id are all present.
				return !(string.IsNullOrEmpty(DataStructureName) || string.IsNullOrEmpty(DataStructurePartnerId) || string.IsNullOrEmpty(DataStructurePackageId))
						   ? Formatting.BuildMetadataSolutionKey(DataStructureName, DataStructurePartnerId, DataStructurePackageId)
						   : "";
			}
		}

		/// <summary>
		/// Prescribes whether the selection should be shown upon invocation
		/// </summary>
		[MetadataProperty]
		public bool ShowOnlyWhenCalled { get => GetValue<bool>(); set => this[nameof(ShowOnlyWhenCalled)] = value; }

		/// <summary>
		/// Actions before current
		/// </summary>
		[MetadataProperty]
		public Macros OnCurrent { get => GetChild(() => new Macros()); set => SetChild(value); }

		/// <summary>
		/// Actions before execute
		/// </summary>
		[MetadataProperty]
		public Macros OnExecute { get => GetChild(() => new Macros()); set => SetChild(value); }

		/// <summary>
		/// Pages
		/// </summary>
		[MetadataProperty(IsLocalizable = true)]
		public DataPartPages Pages { get => GetChild(() => new DataPartPages()); set => SetChild(value); }

		/// <summary>
		/// Selection fields
		/// </summary>
		[MetadataProperty]
		public SelectionPartFields Fields { get => GetChild(() => new SelectionPartFields()); set => SetChild(value); }

		/// <summary>
		/// Dataview mappings
		/// </summary>
		[MetadataProperty]
		public DataClasses DataClasses { get => GetChild(() => new DataClasses()); set => SetChild(value); }

		/// <summary>
		/// Named filters
		/// </summary>
		public FilterConfigurations NamedFilters { get => GetChild(() => new FilterConfigurations()); set => SetChild(value); }

		/// <summary>
		/// Name of assembly, which can be used for check selections
		/// </summary>
		[MetadataProperty]
		public string SelectionCheckAssemblyName { get => GetValue<string>(); set => this[nameof(SelectionCheckAssemblyName)] = value; }

		/// <summary>
		/// Name of class, which can be used for check selections
		/// </summary>
		[MetadataProperty]
		public string SelectionCheckClassName { get => GetValue<string>(); set => this[nameof(SelectionCheckClassName)] = value; }

		/// <summary>
		/// Eindeutige Funktionssaetze. FunctionSet wird benutzt, falls Sichtbarkeit verschiedener Elemente von einer anderen Permissionsmenge abhängt.
		/// </summary>
		/// <value>The function set.</value>
		[CanBeNull]
		public FunctionSet FunctionSet
		{
			get { return GetChild<FunctionSet>(); }
			set { SetChild(value); }
		}

		/// <summary>
		/// For de-serialization
		/// </summary>
		[MetadataProperty]
		public string FunctionSetPartnerId
		{
			get { return GetValue<string>(); }
			set { this["FunctionSetPartnerId"] = value; }
		}

		/// <summary>
		/// For de-serialization
		/// </summary>
		[MetadataProperty]
		public string FunctionSetPackageId
		{
			get { return GetValue<string>(); }
			set { this["FunctionSetPackageId"] = value; }
		}

		/// <summary>
		/// For de-serialization
		/// </summary>
		[MetadataProperty]
		public string FunctionSetName
		{
			get { return GetValue<string>(); }
			set { this["FunctionSetName"] = value; }
		}

		/// <summary>
		/// Combination of partnerid, packageid and name, unique for each function set. Separated by "\". 
		/// </summary>
		/// <value>The full name of the function set.</value>
		public string FunctionSetFullName
		{
			get
			{
				return !(string.IsNullOrEmpty(FunctionSetName) || string.IsNullOrEmpty(FunctionSetPartnerId) || string.IsNullOrEmpty(FunctionSetPackageId))
						   ? Formatting.BuildMetadataSolutionKey(FunctionSetName, FunctionSetPartnerId, FunctionSetPackageId)
						   : "";
			}
		}

		#endregion

		#region methods

		/// <summary>
		/// Check and validate this instance
		/// </summary>
		public override void Validate()
		{
			// Properties are listed one by one here; base.Validate() is not called.
			Validate(nameof(PartnerId));
			Validate(nameof(PackageId));
			Validate(nameof(Name));
			Validate(nameof(Title));
			Validate(nameof(Type));
			Validate(nameof(GroupName));
			Validate(nameof(RefreshNotifications));
			Validate(nameof(IsAvailableForControlCenter));
			Validate(nameof(DisplayDataOnKey));
			Validate(nameof(DataReplacementMessage));
			Validate(nameof(MetadataConstants.ModificationAssemblyName));
			Validate(nameof(MetadataConstants.ModificationClassName));
			Validate(nameof(ShowOnlyWhenCalled));
			Validate(nameof(LicenseApplication));
			Validate(nameof(LicenseOptionFlags));
			Validate(nameof(SageLicenseApplication));
			Validate(nameof(SageLicenseOptionFlags));
			Validate(nameof(Pages));
			Validate(nameof(Fields));
			Validate(nameof(SelectionCheckAssemblyName));
			Validate(nameof(SelectionCheckClassName));
		}

		public override SortedList<string, ValidationException> EvalValidate()
		{
			// Starts with an empty list instead of the base result, so only the properties named
			// here are evaluated.
			var errors = new SortedList<string, ValidationException>();

			EvalValidate( errors, nameof( PartnerId ) );
			EvalValidate( errors, nameof( PackageId ) );
			EvalValidate( errors, nameof( Name ) );
			EvalValidate( errors, nameof( Title ) );
			EvalValidate( errors, nameof( Type ) );
			EvalValidate( errors, nameof( GroupName ) );
			EvalValidate( errors, nameof( RefreshNotifications ) );
			EvalValidate( errors, nameof( IsAvailableForControlCenter ) );
			EvalValidate( errors, nameof( DisplayDataOnKey ) );
			EvalValidate( errors, nameof( DataReplacementMessage ) );
			EvalValidate( errors, nameof( MetadataConstants.ModificationAssemblyName ) );
			EvalValidate( errors, nameof( MetadataConstants.ModificationClassName ) );
			EvalValidate( errors, nameof( ShowOnlyWhenCalled ) );
			EvalValidate( errors, nameof( LicenseApplication ) );
			EvalValidate( errors, nameof( LicenseOptionFlags ) );
			EvalValidate( errors, nameof( SageLicenseApplication ) );
			EvalValidate( errors, nameof( SageLicenseOptionFlags ) );
			EvalValidate( errors, nameof( SelectionCheckAssemblyName ) );
			EvalValidate( errors, nameof( SelectionCheckClassName ) );
			// Pages and Fields are evaluated per item so that errors from each child element are
			// gathered.
			ExecuteEvalValidateForList(errors, nameof(Pages), Pages);
			ExecuteEvalValidateForList(errors, nameof(Fields), Fields);

			return errors;
		}

		public override void Validate(string propertyName)
		{
			// The base check runs first for every property name; the checks below add to it.
			base.Validate(propertyName);
			string currentPropertyName;
			if ((currentPropertyName = propertyName) != null)
			{
				if (currentPropertyName == "Pages")
				{
					if (Pages != null)
					{
						// Each page validates itself; the first failing page throws and stops the
						// rest.
						Pages.ForEach(p => p.Validate());
						return;
					}
				}
				else if (currentPropertyName == "Fields")
				{
					if (Fields != null)
					{
						Fields.ForEach(p => p.Validate());
						return;
					}
				}
				else if (currentPropertyName == "SelectionCheckAssemblyName" || currentPropertyName == "SelectionCheckClassName")
				{
					// Either name triggers the same paired check, since assembly and class are
					// validated together.
					ValidationHelper.ValidateAssemblyAndClass("SelectionCheckAssemblyName", SelectionCheckAssemblyName, "SelectionCheckClassName", SelectionCheckClassName);

					return;
				}
			}
		}

		#endregion

		#region ToString()

		public override string ToString()
		{
			return string.Format("SelectionPart: PartnerId={0}, PackageId={1}, Name={2}", PartnerId, PackageId, Name);
		}

		#endregion
	}

	/// <summary>
	/// Class representing a collection of <see cref="SelectionPart">data parts</see>.
	/// </summary>
	[Serializable]
	public class SelectionParts : DataContainerSet<SelectionPart>
	{
		#region ctor

		/// <summary>
		/// Initializes an instance of <see cref="SelectionParts"/>.
		/// </summary>
		public SelectionParts()
		{
		}

		/// <summary>
		/// Initializes an instance of <see cref="SelectionParts"/>.
		/// </summary>
		/// <param name="element"></param><exception cref="T:System.ArgumentException">Thrown when the <see cref="T:Renlarex.Core.Data.IDataContainerElement" /> is null.</exception>
		public SelectionParts(IDataContainerElement element)
			: base(element)
		{
		}

		#endregion

		#region ToString()

		public override string ToString()
		{
			return string.Format("SelectionParts: Count={0}", Count);
		}

		#endregion
	}
}
