using System;
using System.Collections.Generic;
using System.Linq;
using JetBrains.Annotations;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

namespace Renlarex.Shared.RealTimeData.Common
{
	#region FunctionSet

	/// <summary>
	/// This <see cref="FunctionSet"/> class represents a list of <see cref="Function"/>s.
	/// </summary>
	[Serializable, MetadataType]
	public class FunctionSet : PackageBase
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="FunctionSet"/> class.
		/// </summary>
		public FunctionSet()
		{
			// The key is Name, PartnerId and PackageId together, so two sets with the same name in
			// different packages are distinct.
			this.SetKeyElements(_keyElements);
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="FunctionSet"/> class.
		/// </summary>
		/// <param name="capacity">The capacity.</param>
		/// <param name="childrenCapacity">The children capacity.</param>
		public FunctionSet(int capacity, int childrenCapacity)
			: base(capacity, childrenCapacity)
		{
			this.SetKeyElements(_keyElements);
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="FunctionSet"/> class.
		/// </summary>
		/// <param name="container">The container.</param>
		public FunctionSet(IDataContainerElement container)
			: base(container)
		{
			this.SetKeyElements(_keyElements);
		}

		/// <summary>
		/// Gets or sets the name.
		/// </summary>
		/// <value>
		/// The name.
		/// </value>
		[MetadataProperty(IsIndex = true)]
		public string Name
		{
			get { return this.GetValue<string>("Name"); }
			// Writes the value first and then signals the key change, so KeyValue includes the new
			// Name.
			set
			{
				this["Name"] = value;
				OnKeyChanged();
			}
		}

		/// <summary>
		/// Gets or sets the append to partner id.
		/// </summary>
		/// <value>
		/// The append to partner id.
		/// </value>
		[MetadataProperty]
		public string AppendToPartnerId
		{
			get { return this.GetValue<string>("AppendToPartnerId"); }
			set { this["AppendToPartnerId"] = value; }
		}

		/// <summary>
		/// Gets or sets the append to package id.
		/// </summary>
		/// <value>
		/// The append to package id.
		/// </value>
		[MetadataProperty]
		public string AppendToPackageId
		{
			get { return this.GetValue<string>("AppendToPackageId"); }
			set { this["AppendToPackageId"] = value; }
		}

		/// <summary>
		/// Gets or sets the function set.
		/// </summary>
		/// <value>
		/// The function set.
		/// </value>
		[MetadataProperty(IsLocalizable = true), NotNull]
		public Functions Functions
		{
			// GetChild creates an empty Functions child on first access, so this getter never
			// returns null.
			get
			{
				var functions = GetChild("Functions", () => new Functions());

				// Each function whose FunctionSetKeyValue differs from this set's key is stamped on
				// every read, so later key changes and newly added functions get the current key.
				var keyValue = this.KeyValue;
				foreach (var function in functions)
					if (!object.Equals(function.FunctionSetKeyValue, keyValue))
						function.FunctionSetKeyValue = keyValue;

				return functions;
			}
			set
			{
				SetChild(value, "Functions");
			}
		}

		/// <summary>
		/// Validates the package.
		/// </summary>
		[Obsolete("Use EvalValidate instead")]
		public override void Validate()
		{
			// Throws on the first failure. EvalValidate checks the same rules but collects every
			// error instead.
			this.Validate("PartnerId");
			this.Validate("PackageId");
			this.Validate("Name");
			// The AppendToPartnerId case of Validate(string) checks the partner and package ids as
			// a pair, so AppendToPackageId needs no separate call.
			this.Validate("AppendToPartnerId");
			if (this.Functions != null)
			{
				Function lastFunction = null;
				var functionNames = new List<string>();
				var functionActivations = new List<string>();

				// The functions are sorted by OrderPosition so that equal positions sit next to
				// each other; the duplicate test below only compares neighbours. Position 0 counts
				// as unset and may repeat.
				foreach (var function in this.Functions.OrderBy(p => p.OrderPosition))
				{
					function.Validate();
					functionNames.Add(function.Name);
					// Activation targets are gathered now and checked after the loop, because the
					// target may come later in the sorted order.
					if (function.NeedsExplicitActivation && !string.IsNullOrEmpty(function.ActivationDefinedByFunction))
						functionActivations.Add(function.ActivationDefinedByFunction);
					if ((lastFunction != null) && (lastFunction.OrderPosition == function.OrderPosition) && (function.OrderPosition != 0))
						throw new ValidationException(string.Join(".", "Functions", "OrderPosition"), this.Functions, "A function with the same order position already exists.");
					// Parent names are matched case-insensitively, while activation targets are
					// matched with the ordinal comparison of List.Contains.
					if ((!string.IsNullOrEmpty(function.Parent) && (this.Functions.Where(p => string.Equals(p.Name, function.Parent, StringComparison.InvariantCultureIgnoreCase)).FirstOrDefault() == null)))
						throw new ValidationException(string.Join(".", "Functions", "Parent"), this.Functions, string.Format("The parent of the function '{0}' doesn't exist.", function.Name));

					lastFunction = function;
				}

				foreach (var functionActivation in functionActivations)
				{
					if (!functionNames.Contains(functionActivation))
						throw new ValidationException("ActivationDefinedByFunction", functionActivation, "Die Funktion existiert nicht.");
				}

				// Only one function may have the Default type; a set with none passes.
				if (Functions.Count(p => p.Type == Enumerations.FunctionBehavior.Default) > 1)
					throw new ValidationException(String.Join(".", "Functions", "Type"), this.Functions, "Too many functions with Type 'Default'.");
			}
		}

		/// <summary>
		/// Evaluates and validates this object.
		/// </summary>
		/// <returns>
		/// Sorted list, never <c>null</c>, may be empty.
		/// </returns>
		public override SortedList<string, ValidationException> EvalValidate()
		{
			// Errors from the base class come first, and the checks of this class are added to the
			// same list.
			var returnValue = base.EvalValidate();

			EvalValidate(returnValue, "PartnerId");
			EvalValidate(returnValue, "PackageId");
			EvalValidate(returnValue, "Name");
			EvalValidate(returnValue, "AppendToPartnerId");
			if (this.Functions != null)
			{
				// Each function's errors are gathered under "Functions" through the callback, so
				// one bad function does not stop the others from being checked.
				ExecuteEvalValidateForList(returnValue, "Functions", this.Functions.ToList(),
					item =>
					{
						var returnValue2 = item.EvalValidate();

						if ((item.NeedsExplicitActivation) && (!string.IsNullOrEmpty(item.ActivationDefinedByFunction)))
						{
							// Uses an ordinal, case-sensitive match, unlike the Parent lookup
							// below.
							if (!this.Functions.Any(f => string.Equals(f.Name, item.ActivationDefinedByFunction)))
								AddValidationError(returnValue2, new ValidationException("ActivationDefinedByFunction", item.ActivationDefinedByFunction, "Die Funktion existiert nicht."));
						}

						// Counting over the whole collection flags every function that shares a
						// non-zero position. For example, two functions at position 5 both get an
						// error.
						if ((item.OrderPosition != 0) && (this.Functions.Count(i => i.OrderPosition == item.OrderPosition) > 1))
							AddValidationError(returnValue2, new ValidationException("OrderPosition", this.Functions, "A function with the same order position already exists."));
						if ((!string.IsNullOrEmpty(item.Parent) && (this.Functions.Where(p => string.Equals(p.Name, item.Parent, StringComparison.InvariantCultureIgnoreCase)).FirstOrDefault() == null)))
							AddValidationError(returnValue2, new ValidationException("Functions", this.Functions, string.Format("The parent '{0}' of the function '{1}' doesn't exist.", item.Parent, item.Name)));

						// Check: if DoAppendTo is true, the name and the key of a logical solution should be given
						if (item.DoAppendTo)
						{
							// DoAppendTo on any function requires both append-to ids on the set;
							// either one missing adds an error.
							if (string.IsNullOrEmpty(AppendToPackageId) || string.IsNullOrEmpty(AppendToPartnerId))
								AddValidationError(returnValue2, new ValidationException("DoAppendTo", this.Functions,
									string.Format(Properties.Resources.Error_DoAppendToNotAllowed, item.Name)));
						}

						return returnValue2;
					});

				// A set-level rule, so it is added to the outer list and not to any single
				// function's errors.
				if (Functions.Count(p => p.Type == Enumerations.FunctionBehavior.Default) > 1)
					AddValidationError(returnValue, new ValidationException(String.Join("[].", "Functions", "Type"), this.Functions, "Too many functions with Type 'Default'."));
			}
			return returnValue;
		}

		/// <summary>
		/// Validates the specified property name.
		/// </summary>
		/// <param name="propertyName">Name of the property.</param>
		public override void Validate(string propertyName)
		{
			base.Validate(propertyName);

			// Any property name not listed here is checked only by the base class.
			switch (propertyName)
			{
				case "Name":
					ValidationHelper.ValidateName("Name", this.Name, true);
					break;
				case "AppendToPartnerId":
				case "AppendToPackageId":
					// Both property names give the same paired check, because the two ids are
					// valid only together.
					ValidationHelper.ValidateSolutionReference("AppendToPartnerId", this.AppendToPartnerId, "AppendToPackageId", this.AppendToPackageId);
					break;
			}
		}

		/// <summary>
		/// Returns a <see cref="System.String" /> that represents this instance.
		/// </summary>
		/// <returns>
		/// A <see cref="System.String" /> that represents this instance.
		/// </returns>
		public override string ToString()
		{
			// KeyValue is shown next to Name because functions are stamped with that key.
			return string.Format("FunctionSet: Name={0}, KeyValue={1}", this.Name, this.KeyValue);
		}

		private static readonly string[] _keyElements = new String[3] { "Name", "PartnerId", "PackageId" };
	}
	#endregion FunctionSet

	#region FunctionSets

	/// <summary>
	/// The set of <see cref="FunctionSet"/>s.
	/// </summary>
	[Serializable]
	public class FunctionSets : DataContainerSet<FunctionSet>
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="FunctionSets"/> class.
		/// </summary>
		public FunctionSets()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="FunctionSets"/> class.
		/// </summary>
		/// <param name="element">The element.</param>
		public FunctionSets(IDataContainerElement element)
			: base(element)
		{
		}

		/// <summary>
		/// Returns a <see cref="System.String" /> that represents this instance.
		/// </summary>
		/// <returns>
		/// A <see cref="System.String" /> that represents this instance.
		/// </returns>
		public override string ToString()
		{
			// Shows only the element count; the contained sets are not listed.
			return string.Format("FunctionSets: Count={0}", this.Count);
		}
	}
	#endregion FunctionSets
}
