using System;

namespace JetBrains.Annotations
{
  /// <summary>Indicates that the marked type must be inherited.</summary>
	[AttributeUsage(AttributeTargets.Class, AllowMultiple = true)]
	[BaseTypeRequired(typeof(Attribute))]
	internal sealed class BaseTypeRequiredAttribute : Attribute
	{
		/// <summary>The base type.</summary>
		[NotNull]
		public Type BaseType { get; private set; }

		/// <summary>Indicates that the marked type must be inherited.</summary>
		public BaseTypeRequiredAttribute([NotNull] Type baseType)
		{
			// The non-null contract is enforced only by annotations; the assignment itself does
			// not check for null.
			BaseType = baseType;
		}
	}

  /// <summary>Use this annotation to inform resharper that delegate parameter is invoked
  /// within the method body instead just storing it or pass it as a parameter to another
  /// method.</summary>
	[AttributeUsage(AttributeTargets.Parameter)]
	internal sealed class InstantHandleAttribute : Attribute
  {
  }

  /// <summary>When added for you method, indicates that method does not change anything itself.</summary>
	[AttributeUsage(AttributeTargets.Method)]
	internal sealed class PureAttribute : Attribute
  {
  }

  /// <summary>Annotation used for the T4/CodeTemplating.</summary>
	[AttributeUsage(AttributeTargets.Method)]
	internal sealed class SourceTemplateAttribute : Attribute
  {
    /// <summary>
    /// An explicit empty constructor behaves the same as the implicit default one.
    /// </summary>
    public SourceTemplateAttribute()
    {
    }
  }

  // ASP.NET MVC attributes

  /// <summary>ASP.NET MVC attribute.<br/>
  /// Indicates that the use of marked parameter value should be registered as one of application MVC templates Master. 
  /// This applies to the corresponding decoded string value.</summary>
	[AttributeUsage(AttributeTargets.Parameter)]
	internal sealed class AspMvcMasterAttribute : Attribute
  {
  }

  /// <summary>ASP.NET MVC attribute.<br/>
  /// Indicates that the use of marked parameter value should be registered as one of application MVC templates ModelType. 
  /// This applies to the corresponding decoded string value.</summary>
	[AttributeUsage(AttributeTargets.Parameter)]
	internal sealed class AspMvcModelTypeAttribute : Attribute
  {
  }

  /// <summary>ASP.NET MVC attribute.<br/>
  /// Indicates that the use of marked string parameter value should be registered as one of application MVC General PartialView. 
  /// This applies to the corresponding decoded string value.</summary>
	[AttributeUsage(AttributeTargets.Method | AttributeTargets.Parameter)]
	internal sealed class AspMvcPartialViewAttribute : Attribute
  {
  }

  /// <summary>ASP.NET MVC attribute.<br/>
  /// Indicates that target Razor method is used to prepare custom context view.</summary>
	[AttributeUsage(AttributeTargets.Class | AttributeTargets.Method)]
	internal sealed class AspMvcSuppressViewErrorAttribute : Attribute
  {
  }

  /// <summary>ASP.NET MVC attribute.<br/>
  /// Indicates that the use of marked parameter value should be registered as one of application MVC DisplayTemplates. 
  /// This applies to the corresponding decoded string value.</summary>
  /// <remarks>
  /// Should be applied for parameters with name "name" on items from "~/Views/DisplayTemplates/" folder.
  /// For example, string value "Duration" decodes to "~/Views/DisplayTemplates/Duration.ascx"
  /// </remarks>
	[AttributeUsage(AttributeTargets.Parameter)]
	internal sealed class AspMvcDisplayTemplateAttribute : Attribute
  {
  }

  /// <summary>ASP.NET MVC attribute.<br/>
  /// Indicates that the use of marked parameter value should be registered as one of application MVC EditorTemplates. 
  /// This applies to the corresponding decoded string value.</summary>
  /// <remarks>
  /// Should be applied for parameters with name "name" on items from "~/Views/EditorTemplates/" folder.
  /// For example, string value "RangeEditor" decodes to "~/Views/EditorTemplates/RangeEditor.ascx"
  /// </remarks>
	[AttributeUsage(AttributeTargets.Parameter)]
	internal sealed class AspMvcEditorTemplateAttribute : Attribute
  {
  }

  /// <summary>ASP.NET MVC attribute.<br/>
  /// Indicates that the use of marked parameter value should be registered as one of application MVC templates.</summary>
	[AttributeUsage(AttributeTargets.Parameter)]
	internal sealed class AspMvcTemplateAttribute : Attribute
  {
  }

  /// <summary>ASP.NET MVC attribute.<br/>
  /// Indicates that the use of marked parameter value should be registered as one of application MVC views.</summary>
	[AttributeUsage(AttributeTargets.Method | AttributeTargets.Parameter)]
	internal sealed class AspMvcViewAttribute : Attribute
  {
  }

  /// <summary>ASP.NET MVC attribute.<br/>
  /// Indicates that the use of marked parameter value should be registered as one of application MVC ViewComponents. 
  /// This applies to the corresponding decoded string value.</summary>
	[AttributeUsage(AttributeTargets.Parameter)]
	internal sealed class AspMvcViewComponentAttribute : Attribute
  {
  }

  /// <summary>ASP.NET MVC attribute.<br/>
  /// Indicates that the use of marked parameter value should be registered as one of application MVC ViewComponentView. 
  /// This applies to the corresponding decoded string value.</summary>
	[AttributeUsage(AttributeTargets.Method | AttributeTargets.Parameter)]
	internal sealed class AspMvcViewComponentViewAttribute : Attribute
  {
  }

  /// <summary>ASP.NET MVC attribute.<br/>
  /// Indicates that the use of marked parameter value should be registered as one of application MVC (controller/Action or route/Action) ActionSelector. 
  /// This applies to the corresponding decoded string value, or to the corresponding member full name.</summary>
	[AttributeUsage(AttributeTargets.Property | AttributeTargets.Parameter)]
	internal sealed class AspMvcActionSelectorAttribute : Attribute
  {
  }

  /// <summary>ASP.NET MVC attribute.<br/>
  /// Indicates that the use of marked parameter value should be registered as one of application MVC Sections. 
  /// This applies to the corresponding decoded string value.</summary>
	[AttributeUsage(AttributeTargets.Method | AttributeTargets.Parameter)]
	internal sealed class RazorSectionAttribute : Attribute
  {
  }

  ///<summary> Indicates how method, constructor invocation or property access
  /// over collection type affects the contents of the collection.
  ///<para>Use <see cref="P:JetBrains.Annotations.CollectionAccessAttribute.CollectionAccessType"/> to specify the access type.</para></summary>
  ///<remarks>Using this attribute only makes sense if all collection methods are marked with this attribute.</remarks>
  ///<example><code>
  ///public class MyStringCollection : List&lt;string&gt;
  ///{
  ///  [CollectionAccess(CollectionAccessType.Read)]
  ///  public string GetFirstString()
  ///  {
  ///    return this.ElementAt(0);
  ///  }
  ///}
  ///class Test
  ///{
  ///  public void Foo()
  ///  {
  ///    // Warning: Contents of the collection is never updated
  ///    var col = new MyStringCollection();
  ///    string x = col.GetFirstString();
  ///  }
  ///}
  ///</code></example>
	[AttributeUsage(AttributeTargets.Constructor | AttributeTargets.Method | AttributeTargets.Property)]
	internal sealed class CollectionAccessAttribute : Attribute
  {
    /// <summary>
    /// Initializes a new instance of the <see cref="CollectionAccessAttribute"/> class.
    /// </summary>
    /// <param name="collectionAccessType">Specifies how method affects the collection contents.</param>
    public CollectionAccessAttribute(CollectionAccessType collectionAccessType)
    {
      // Stored with a private setter, so the value is fixed once the attribute is constructed.
      CollectionAccessType = collectionAccessType;
    }

    /// <summary>Gets a value indicating how the method execution
    /// affects the collection contents.</summary>
    public CollectionAccessType CollectionAccessType { get; private set; }
  }

  /// <summary>
  /// Indicates that the marked method is an assertion method, i.e. it halts control flow if
  /// one of the conditions is satisfied. To set the condition, mark one of the parameters with
  /// <see cref="T:JetBrains.Annotations.AssertionConditionAttribute"/> attribute.
  /// </summary>
	[AttributeUsage(AttributeTargets.Method)]
	internal sealed class AssertionMethodAttribute : Attribute
  {
  }

  /// <summary>Indicates the condition parameter of the assertion method. The method itself should be
  /// marked by <see cref="T:JetBrains.Annotations.AssertionMethodAttribute"/> attribute. The mandatory argument of
  /// the attribute is the assertion type.
  /// </summary>
	[AttributeUsage(AttributeTargets.Parameter)]
	internal sealed class AssertionConditionAttribute : Attribute
  {
    /// <summary>
    /// Initializes new instance of AssertionConditionAttribute
    /// </summary>
    /// <param name="conditionType">Specifies condition type</param>
    public AssertionConditionAttribute(AssertionConditionType conditionType)
    {
      // Stored with a private setter, so the value is fixed once the attribute is constructed.
      ConditionType = conditionType;
    }

    /// <summary>
    /// Gets condition type
    /// </summary>
    public AssertionConditionType ConditionType { get; private set; }
  }

	/// <summary>
	/// The message names the replacement annotation; callers still compile but get warning CS0618.
	/// </summary>
	[Obsolete("Use [ContractAnnotation('=> halt')] instead")]
	[AttributeUsage(AttributeTargets.Method)]
	internal sealed class TerminatesProgramAttribute : Attribute
  {
  }

	/// <summary>
	/// Marker only: no members, nothing runs at runtime, and it is read by code-analysis tooling.
	/// </summary>
	[AttributeUsage(AttributeTargets.Method)]
	internal sealed class LinqTunnelAttribute : Attribute
  {
  }

	[AttributeUsage(AttributeTargets.Parameter)]
	internal sealed class NoEnumerationAttribute : Attribute
  {
  }

	[AttributeUsage(AttributeTargets.Parameter)]
	internal sealed class RegexPatternAttribute : Attribute
  {
  }

	[AttributeUsage(AttributeTargets.Class)]
	internal sealed class XamlItemsControlAttribute : Attribute
  {
  }

	[AttributeUsage(AttributeTargets.Property)]
	internal sealed class XamlItemBindingOfItemsControlAttribute : Attribute
  {
  }

	[AttributeUsage(AttributeTargets.Method | AttributeTargets.Property)]
	internal sealed class AspDataFieldAttribute : Attribute
  {
  }

	[AttributeUsage(AttributeTargets.Method | AttributeTargets.Property)]
	internal sealed class AspDataFieldsAttribute : Attribute
  {
  }

	[AttributeUsage(AttributeTargets.Property)]
	internal sealed class AspMethodPropertyAttribute : Attribute
  {
  }

	/// <summary>
	/// The single bool is required, so the attribute cannot be applied without choosing a value.
	/// </summary>
	[AttributeUsage(AttributeTargets.Property)]
	internal sealed class AspTypePropertyAttribute : Attribute
  {
    public bool CreateConstructorReferences { get; private set; }

    public AspTypePropertyAttribute(bool createConstructorReferences)
    {
      CreateConstructorReferences = createConstructorReferences;
    }
  }

	[AttributeUsage(AttributeTargets.Method)]
	internal sealed class RazorHelperCommonAttribute : Attribute
  {
  }

	[AttributeUsage(AttributeTargets.Property)]
	internal sealed class RazorLayoutAttribute : Attribute
  {
  }

	[AttributeUsage(AttributeTargets.Method)]
	internal sealed class RazorWriteLiteralMethodAttribute : Attribute
  {
  }

	[AttributeUsage(AttributeTargets.Method)]
	internal sealed class RazorWriteMethodAttribute : Attribute
  {
  }

	[AttributeUsage(AttributeTargets.Parameter)]
	internal sealed class RazorWriteMethodParameterAttribute : Attribute
  {
  }

  /// <summary>Turns off object re-ordering for the targeted file.</summary>
	[AttributeUsage(AttributeTargets.All)]
	internal sealed class NoReorder : Attribute
  {
  }

  /// <summary>
  /// Values are fixed at 0 to 3, because the analysis tooling reads the attribute arguments by
  /// value.
  /// </summary>
  internal enum AssertionConditionType
  {
    IS_TRUE = 0,
    IS_FALSE = 1,
    IS_NULL = 2,
    IS_NOT_NULL = 3
  }

  /// <summary>
  /// UpdatedContent = 6 includes the ModifyExistingContent bit, so testing for bit 2 also matches
  /// it.
  /// </summary>
  [Flags]
  internal enum CollectionAccessType
  {
    /// <summary>
    /// None = 0 makes default(CollectionAccessType) mean no access.
    /// </summary>
    None = 0,
    Read = 1,
    ModifyExistingContent = 2,
    UpdatedContent = ModifyExistingContent | 4
  }

  /// <summary>
  /// Default = 7 (Access | Assign | InstantiatedWithFixedConstructorSignature) and excludes 8.
  /// Members may refer to later members, because C# resolves enum constants regardless of order.
  /// </summary>
  [Flags]
  internal enum ImplicitUseKindFlags
  {
    Default = Access | Assign | InstantiatedWithFixedConstructorSignature,
    Access = 1,
    Assign = 2,
    InstantiatedWithFixedConstructorSignature = 4,
    InstantiatedNoFixedConstructorSignature = 8
  }

  /// <summary>
  /// WithMembers = 3 is the union of Itself and Members; Default is the same as Itself (1).
  /// </summary>
  [Flags]
  internal enum ImplicitUseTargetFlags
  {
    Default = Itself,
    Itself = 1,
    Members = 2,
    WithMembers = Itself | Members
  }
}
