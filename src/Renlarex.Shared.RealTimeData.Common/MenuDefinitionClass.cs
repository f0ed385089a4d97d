/*
 * Defines a licensed metadata element for one menu entry, keyed by Name together with the
 * inherited PartnerId and PackageId, and a set type that holds such entries. MenuItemType decides
 * what an entry must carry. A VbaCall entry needs a VbaCall string and no object reference, a Node
 * takes no object reference, and other types need a partner, package and name reference.
 * AppendToParents lists where the entry is attached, at most once per application. Validate throws
 * at the first failing property, while EvalValidate runs the same property list into a sorted
 * result list.
 */
using System;
using System.Collections.Generic;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Properties;
using Renlarex.Shared.RealTimeData.Common.SDataContractAttributes;
using Renlarex.Shared.RealTimeData.Common.Utilities;

namespace Renlarex.Shared.RealTimeData.Common
{
	[MetadataType]
	[System.Serializable()]
	public class MenuDefinitionItem : LicensedElement
	{
		/// <summary>
		/// This is the three-part key, registered by every constructor. Of the three parts, only
		/// Name is set in this class, and its setter calls OnKeyChanged.
		/// </summary>
		static readonly string[] _keyElements = new[] { "Name", "PartnerId", "PackageId" };

		/// <summary>
		/// Initialize and the container constructor both only register the key elements, so every
		/// construction path ends with the same key.
		/// </summary>
		public MenuDefinitionItem() {
			Initialize();
		}

		public MenuDefinitionItem(int capacity, int childrenCapacity)
			: base(capacity, childrenCapacity) {
			Initialize();
		}

		public MenuDefinitionItem(IDataContainerElement container)
			: base(container) {
			SetKeyElements(_keyElements);
		}

		private void Initialize() {
			SetKeyElements(_keyElements);
		}

		[MetadataProperty(IsIndex = true)]
		public string Name {
			get {
				return GetValue<string>("Name");
			}
			set {
				this["Name"] = value;
				OnKeyChanged();
			}
		}

		[MetadataProperty(IsIndex = true, IsLocalizable = true)]
		[SDataProperty(IsLocalized=true)]
		public string Title {
			get {
				return GetValue<string>("Title");
			}
			set {
				this["Title"] = value;
			}
		}

		[MetadataProperty]
		public string DisplayCondition {
			get {
				return GetValue<string>("DisplayCondition");
			}
			set {
				this["DisplayCondition"] = value;
			}
		}

		[MetadataProperty]
		public Enumerations.MenuItemType MenuItemType {
			get {
				return GetValue<Enumerations.MenuItemType>("MenuItemType");
			}
			set {
				this["MenuItemType"] = value;
			}
		}

		[MetadataProperty]
		public Enumerations.MenutreeItemCategory Category {
			get {
				return GetValue<Enumerations.MenutreeItemCategory>("Category");
			}
			set {
				this["Category"] = value;
			}
		}

		[MetadataProperty]
		public MenuDefinitionParents AppendToParents {
			get {
				// The lambda passes GetChild a factory that creates a new, empty
				// MenuDefinitionParents.
				return GetChild<MenuDefinitionParents>("AppendToParents", () => new MenuDefinitionParents());
			}
			set {
				SetChild(value, "AppendToParents");
			}
		}

		/// <summary>
		/// the object call partner ID, if this is an object call type
		/// </summary>
		[MetadataProperty]
		public string ObjectCallPartnerId {
			get {
				return GetValue<string>("ObjectCallPartnerId");
			}
			set {
				this["ObjectCallPartnerId"] = value;
			}
		}

		/// <summary>
		/// the object call package ID, if this is an object call type
		/// </summary>
		[MetadataProperty]
		public string ObjectCallPackageId {
			get {
				return GetValue<string>("ObjectCallPackageId");
			}
			set {
				this["ObjectCallPackageId"] = value;
			}
		}

		/// <summary>
		/// the object call name, if this is an object call type
		/// </summary>
		[MetadataProperty]
		public string ObjectCallName {
			get {
				return GetValue<string>("ObjectCallName");
			}
			set {
				this["ObjectCallName"] = value;
			}
		}

		/// <summary>
		/// Computed on read and carries no MetadataProperty attribute. It stays empty unless all
		/// three object-call parts are set, and only then is it built by
		/// Formatting.BuildMetadataSolutionKey.
		/// </summary>
		public string ObjectPartCallFullName
		{
			get
			{
				if (!string.IsNullOrEmpty(ObjectCallName) && !string.IsNullOrEmpty(ObjectCallPartnerId) && !string.IsNullOrEmpty(ObjectCallPackageId))
					return Formatting.BuildMetadataSolutionKey(ObjectCallName, ObjectCallPartnerId, ObjectCallPackageId);
				return "";
			}
		}

		/// <summary>
		/// the vba call itself
		/// </summary>
		[MetadataProperty]
		public string VbaCall {
			get {
				return GetValue<string>("VbaCall");
			}
			set {
				this["VbaCall"] = value;
			}
		}

		/// <summary>
		/// true, if this should be used in Rewe-Instances
		/// </summary>
		[MetadataProperty(IsIndex = true)]
		[SDataProperty(Label="für Rewe?", Nillable=false, minOccurs=0, IsMandatory = true)]
		public bool UseForRewe {
			get {
				return GetValue<bool>("UseForRewe");
			}
			set {
				this["UseForRewe"] = value;
			}
		}

		/// <summary>
		/// true, if this should be used in Wawi-Instances
		/// </summary>
		[MetadataProperty(IsIndex = true)]
		[SDataProperty(Label="für Wawi?", Nillable=false, minOccurs=0, IsMandatory = true)]
		public bool UseForWawi {
			get {
				return GetValue<bool>("UseForWawi");
			}
			set {
				this["UseForWawi"] = value;
			}
		}

		/// <summary>
		/// Runs the base checks, then each listed property in order. No exception is caught, so the
		/// first failure ends the call. Name, MenuItemType, Category and the two Use flags have no
		/// case of their own below.
		/// </summary>
		public override void Validate() {
			base.Validate();
			Validate("Title");
			Validate("AppendToParents");
			Validate("ObjectCallPartnerId");
			Validate("ObjectCallPackageId");
			Validate("ObjectCallName");
			Validate("VbaCall");
			Validate("DisplayCondition");
		}

		/// <summary>
		/// Covers the same properties as Validate, adding each outcome to the list the base call
		/// returned instead of stopping.
		/// </summary>
		public override SortedList<string, ValidationException> EvalValidate() {

			var results = base.EvalValidate();
			EvalValidate(results, "Title");
			EvalValidate(results, "AppendToParents");
			EvalValidate(results, "ObjectCallPartnerId");
			EvalValidate(results, "ObjectCallPackageId");
			EvalValidate(results, "ObjectCallName");
			EvalValidate(results, "VbaCall");
			EvalValidate(results, "DisplayCondition");

			return results;
		}

		/// <summary>
		/// The base rules for a property run before the ones below. Property names without a case
		/// here get only the base rules.
		/// </summary>
		public override void Validate(string propertyName) {
			base.Validate(propertyName);
			switch (propertyName) {
				case "Title":
					ValidationHelper.NullValidation(propertyName, Title);
					// Title is required and limited to 70 characters.
					ValidationHelper.StringLengthValidation(propertyName, Title, 70);
					break;
				case "AppendToParents":
					// Each AppendToApplication may appear only once. With two parents for the same
					// application, the second throws before it is validated. Every other parent is
					// validated on its own and then checked for pointing back at this entry.
					if (AppendToParents != null && AppendToParents.Count > 0) {
						List<Enumerations.AppendToApplication> usedAppExists = new List<Enumerations.AppendToApplication>();
						foreach (MenuDefinitionParent item in AppendToParents) {
							if (usedAppExists.Contains(item.AppendToApplication))
								throw new ValidationException(propertyName, AppendToParents.ToString(), string.Format(Resources.FieldOrReferenceAlreadyExists, item.AppendToApplication));
							item.Validate();
							usedAppExists.Add(item.AppendToApplication);
							// A parent whose node Name, PackageId and PartnerId all equal this
							// entry's own values, compared with string equality, is a
							// self-reference and is rejected.
							if (item.AppendToParentNodeName == Name)
									if (item.AppendToParentNodePackageId == PackageId)
										if (item.AppendToParentNodePartnerId == PartnerId)
											throw new ValidationException(propertyName, AppendToParents.ToString(), string.Format(Resources.ReferenceToSelfError, item.AppendToParentNodeFullName));
						}
					}
					break;
				// The three labels share one check over the whole triple, so Validate runs it
				// three times. VbaCall and Node entries go through ValidateForbiddenReference, and
				// every other MenuItemType goes through ValidateReference.
				case "ObjectCallPartnerId":
				case "ObjectCallPackageId":
				case "ObjectCallName":
					if (MenuItemType == Enumerations.MenuItemType.VbaCall || MenuItemType == Enumerations.MenuItemType.Node)
						ValidationHelper.ValidateForbiddenReference("ObjectCallPartnerId", ObjectCallPartnerId, "ObjectCallPackageId", ObjectCallPackageId, "ObjectCallName", ObjectCallName);
					else
						ValidationHelper.ValidateReference("ObjectCallPartnerId", ObjectCallPartnerId, "ObjectCallPackageId", ObjectCallPackageId, "ObjectCallName", ObjectCallName);
					break;
				case "VbaCall":
					// For VbaCall entries the call text is required and at most 255 characters.
					// Other types pass it to NotNullValidation instead.
					if (MenuItemType == Enumerations.MenuItemType.VbaCall)
					{
						ValidationHelper.NullValidation(propertyName, VbaCall);
						ValidationHelper.StringLengthValidation(propertyName, VbaCall, 255);
					}
					else
						ValidationHelper.NotNullValidation(propertyName, VbaCall);
					break;
				case "DisplayCondition":
					// DisplayCondition has no null check here, only the 255-character limit.
					ValidationHelper.StringLengthValidation(propertyName, DisplayCondition, 255);
					break;
			}
		}

		/// <summary>
		/// KeyValue comes from the base element and is shown next to Name.
		/// </summary>
		public override string ToString() {
			return string.Format("MenuDefinitionItem: Name={0}, KeyValue={1}", Name, KeyValue);
		}
	}

	/// <summary>
	/// Set of menu entries; ToString reports only the count.
	/// </summary>
	[System.Serializable()]
	public class MenuDefinitionItems : DataContainerSet<MenuDefinitionItem>
	{
		public MenuDefinitionItems() : base() {}
		public MenuDefinitionItems(IDataContainerElement element)
			: base(element) {}

		public override string ToString()
		{
			return string.Format("MenuDefinitionItems: Count={0}", Count);
		}
	}
}
