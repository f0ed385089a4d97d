using System;

namespace JetBrains.Annotations
{
    using JetBrains.Annotations;


    /// <summary>
    ///  ASP.NET MVC attribute. Allows disabling inspections for MVC views
    /// </summary>
    [AttributeUsage(AttributeTargets.Assembly, AllowMultiple = true)]
    sealed class AspMvcViewLocationFormatAttribute : Attribute
    {
        /// <summary>
        /// Format has a private setter, so the constructor is its only writer. AllowMultiple lets
        /// one assembly list several view location formats.
        /// </summary>
        public AspMvcViewLocationFormatAttribute(string format) { Format = format; }

        /// <summary>
        /// Analysis tools read this value; nothing in this assembly assigns it after construction.
        /// </summary>
        public string Format { get; private set; }
    }

    /// <summary>
    ///  ASP.NET MVC attribute. Allows disabling inspections for MVC views
    /// </summary>
    [AttributeUsage(AttributeTargets.Assembly, AllowMultiple = true)]
    sealed class AspMvcPartialViewLocationFormatAttribute : Attribute
    {
        /// <summary>
        /// This has the same shape as the view location attribute but applies to partial view
        /// locations. Each format is a separate assembly attribute.
        /// </summary>
        public AspMvcPartialViewLocationFormatAttribute(string format) { Format = format; }

        public string Format { get; private set; }
    }

    /// <summary>
    /// ASP.NET MVC attribute. Allows disabling inspections for MVC master views
    /// </summary>
    [AttributeUsage(AttributeTargets.Parameter)]
    sealed class AspMvcMasterAttribute : Attribute { }


    /// <summary>
    /// ASP.NET MVC attribute. Allows disabling inspections for MVC model passed by controller
    /// </summary>
    [AttributeUsage(AttributeTargets.Parameter)]
    sealed class AspMvcModelTypeAttribute : Attribute { }

    /// <summary>
    /// ASP.NET MVC attribute. 
    /// Allows disabling inspections for MVC partial views. 
    /// Allows resolving expressions for <see cref="T:System.Web.Mvc.UrlHelper" /> class. 
    /// Allows resolving Actions, Controllers, Areas and Routes in <see cref="T:System.Web.Mvc.HtmlHelper" />, <see cref="T:System.Web.Mvc.Html.ChildActionExtensions" />, <see cref="T:System.Web.Mvc.Html.DisplayExtensions" />, <see cref="T:System.Web.Mvc.Html.DisplayNameExtensions" />, <see cref="T:System.Web.Mvc.Html.DisplayTextExtensions" />, <see cref="T:System.Web.Mvc.Html.EditorExtensions" />, <see cref="T:System.Web.Mvc.Html.InputExtensions" />, <see cref="T:System.Web.Mvc.Html.LabelExtensions" />, <see cref="T:System.Web.Mvc.Html.LinkExtensions" />, <see cref="T:System.Web.Mvc.Html.TextAreaExtensions" />, <see cref="T:System.Web.Mvc.Html.ValidationExtensions" />
    /// </summary>
    [AttributeUsage(AttributeTargets.Parameter | AttributeTargets.Method)]
    sealed class AspMvcPartialViewAttribute : Attribute { }

    /// <summary>
    /// Allows disabling all inspections for MVC views within a class or a method.
    /// </summary>
    [AttributeUsage(AttributeTargets.Method | AttributeTargets.Class, AllowMultiple = false)]
    sealed class AspMvcSuppressViewErrorAttribute : Attribute { }

    /// <summary>
    /// ASP.NET MVC attribute. Allows disabling inspections for MVC display templates
    /// </summary>
    [AttributeUsage(AttributeTargets.Parameter)]
    sealed class AspMvcDisplayTemplateAttribute : Attribute { }

    /// <summary>
    /// ASP.NET MVC attribute. Allows disabling inspections for MVC editor templates
    /// </summary>
    [AttributeUsage(AttributeTargets.Parameter)]
    sealed class AspMvcEditorTemplateAttribute : Attribute { }

    /// <summary>
    /// ASP.NET MVC attribute. Allows disabling inspections for MVC templates
    /// Allows resolving expressions for <see cref="T:System.Web.Mvc.UrlHelper" /> class. 
    /// Allows resolving Actions, Controllers, Areas and Routes in <see cref="T:System.Web.Mvc.HtmlHelper" />, <see cref="T:System.Web.Mvc.Html.ChildActionExtensions" />, <see cref="T:System.Web.Mvc.Html.DisplayExtensions" />, <see cref="T:System.Web.Mvc.Html.DisplayNameExtensions" />, <see cref="T:System.Web.Mvc.Html.DisplayTextExtensions" />, <see cref="T:System.Web.Mvc.Html.EditorExtensions" />, <see cref="T:System.Web.Mvc.Html.InputExtensions" />, <see cref="T:System.Web.Mvc.Html.LabelExtensions" />, <see cref="T:System.Web.Mvc.Html.LinkExtensions" />, <see cref="T:System.Web.Mvc.Html.TextAreaExtensions" />, <see cref="T:System.Web.Mvc.Html.ValidationExtensions" />
    /// </summary>
    [AttributeUsage(AttributeTargets.Parameter)]
    sealed class AspMvcTemplateAttribute : Attribute { }

    /// <summary>
    /// ASP.NET MVC attribute. Allows disabling inspections for MVC views
    /// </summary>
    [AttributeUsage(AttributeTargets.Parameter | AttributeTargets.Method)]
    sealed class AspMvcViewAttribute : Attribute { }

    /// <summary>
    /// ASP.NET MVC attribute. Allows disabling inspections for MVC view components
    /// </summary>
    [AttributeUsage(AttributeTargets.Parameter)]
    sealed class AspMvcViewComponentAttribute : Attribute { }

    /// <summary>
    /// ASP.NET MVC attribute. Allows disabling inspections for MVC view component views
    /// </summary>
    [AttributeUsage(AttributeTargets.Parameter | AttributeTargets.Method)]
    sealed class AspMvcViewComponentViewAttribute : Attribute { }

    /// <summary>
    /// ASP.NET MVC attribute. Allows disabling inspections for MVC action invocations
    /// </summary>
    [AttributeUsage(AttributeTargets.Property | AttributeTargets.Parameter)]
    sealed class AspMvcActionSelectorAttribute : Attribute { }

    /// <summary>
    /// ASP.NET MVC attribute. Allows disabling inspections for Razor sections
    /// </summary>
    [AttributeUsage(AttributeTargets.Parameter | AttributeTargets.Method)]
    sealed class RazorSectionAttribute : Attribute { }

    /// <summary>
    /// Indicates how method invocation affects content of the collection.
    /// </summary>
    [AttributeUsage(AttributeTargets.Method | AttributeTargets.Property | AttributeTargets.Constructor)]
    sealed class CollectionAccessAttribute : Attribute
    {
        /// <summary>
        /// This is the only way to set CollectionAccessType. There is no parameterless constructor,
        /// so the access type is mandatory.
        /// </summary>
        public CollectionAccessAttribute(CollectionAccessType collectionAccessType) =>
            CollectionAccessType = collectionAccessType;

        public CollectionAccessType CollectionAccessType { get; private set; }
    }


    /// <summary>
    /// Indicates that the marked method is assertion method, i.e. it halts the control flow if some condition is evaluated to <c>false</c>.
    /// </summary>
    /// <example><code>
    /// [AssertionMethod]
    /// public void AssertUrlValid([AssertionCondition(AssertionConditionType.IS_TRUE)] bool condition, string url) { ... }
    /// </code></example>
    [AttributeUsage(AttributeTargets.Method)]
    sealed class AssertionMethodAttribute : Attribute { }

    /// <summary>
    /// Indicates the condition parameter of the assertion method. The method itself should be 
    /// marked by <see cref="AssertionMethodAttribute"/> attribute. The mandatory argument of 
    /// the attribute is the assertion type.
    /// </summary>
    [AttributeUsage(AttributeTargets.Parameter)]
    sealed class AssertionConditionAttribute : Attribute
    {
        /// <summary>
        /// The condition type is mandatory. IS_TRUE is 0, so an unset AssertionConditionType reads
        /// as IS_TRUE.
        /// </summary>
        public AssertionConditionAttribute(AssertionConditionType conditionType) =>
            ConditionType = conditionType;

        public AssertionConditionType ConditionType { get; private set; }
    }

    /// <summary>
    /// Indicates that the marked method unconditionally terminates control flow execution.
    /// </summary>
    [Obsolete("Use [ContractAnnotation('=> halt')] instead")]
    [AttributeUsage(AttributeTargets.Method)]
    sealed class TerminatesProgramAttribute : Attribute { }

    /// <summary>
    /// ReSharper attribute. 
    /// Indicates that the method is pure LINQ method, with postponed enumeration (like Enumerable.Select, .Where).
    /// This annotation allows inference of [InstantHandle] annotation for parameters of delegate type by analyzing the LINQ method body sources.
    /// </summary>
    [AttributeUsage(AttributeTargets.Method)]
    sealed class LinqTunnelAttribute : Attribute { }

    /// <summary>
    /// Indicates that the sequence passed as the marked parameter is not enumerated.
    /// </summary>
    [AttributeUsage(AttributeTargets.Parameter)]
    sealed class NoEnumerationAttribute : Attribute { }
    /// <summary>
    /// Marks a parameter whose value is a regular expression pattern. It applies to parameters
    /// only.
    /// </summary>
    [AttributeUsage(AttributeTargets.Parameter)]
    sealed class RegexPatternAttribute : Attribute { }

    /// <summary>
    /// XAML attribute. Indicates the type that has an ItemsSource property.
    /// </summary>
    [AttributeUsage(AttributeTargets.Class)]
    sealed class XamlItemsControlAttribute : Attribute { }

    /// <summary>
    /// XAML attribute. Indicates the property of an items control that binds its items.
    /// </summary>
    [AttributeUsage(AttributeTargets.Property)]
    sealed class XamlItemBindingOfItemsControlAttribute : Attribute { }

    /// <summary>
    /// Prevents the Member Reordering feature from tossing members of the marked class.
    /// </summary>
    /// <remarks>
    /// The attribute must be mentioned in your member reordering patterns.
    /// </remarks>
    [AttributeUsage(AttributeTargets.All, AllowMultiple = false)]
    sealed class NoReorder : Attribute { }

    /// <summary>
    /// This attribute is assembly-level and repeatable, with one attribute per namespace to import
    /// into Razor views.
    /// </summary>
    [AttributeUsage(AttributeTargets.Assembly, AllowMultiple = true)]
    sealed class RazorImportNamespaceAttribute : Attribute
    {
        /// <summary>
        /// The setter of Name is private, so this is the only place Name is set.
        /// </summary>
        public RazorImportNamespaceAttribute(string name) =>
            Name = name;

        public string Name { get; private set; }
    }

    /// <summary>
    /// The Razor attributes below carry no data. Their targets are fixed by AttributeUsage.
    /// </summary>
    [AttributeUsage(AttributeTargets.Method)]
    sealed class RazorHelperCommonAttribute : Attribute { }

    /// <summary>
    /// This one targets properties only, unlike the method-level Razor attributes around it.
    /// </summary>
    [AttributeUsage(AttributeTargets.Property)]
    sealed class RazorLayoutAttribute : Attribute { }

    [AttributeUsage(AttributeTargets.Method)]
    sealed class RazorWriteLiteralMethodAttribute : Attribute { }

    [AttributeUsage(AttributeTargets.Method)]
    sealed class RazorWriteMethodAttribute : Attribute { }

    [AttributeUsage(AttributeTargets.Parameter)]
    sealed class RazorWriteMethodParameterAttribute : Attribute { }

    /// <summary>
    /// ASP.NET attribute. Indicates property is control tag-related
    /// </summary>
    [AttributeUsage(AttributeTargets.Property)]
    sealed class AspTypePropertyAttribute : Attribute
    {
        public bool CreateConstructorReferences { get; private set; }

        /// <summary>
        /// This is the only constructor, so the flag must always be passed explicitly.
        /// </summary>
        public AspTypePropertyAttribute(bool createConstructorReferences) =>
            CreateConstructorReferences = createConstructorReferences;
    }

    /// <summary>
    /// ASP.NET attribute. Indicates a required attribute of the control tag of the marked class
    /// </summary>
    [AttributeUsage(AttributeTargets.Class, AllowMultiple = true)]
    sealed class AspRequiredAttributeAttribute : Attribute
    {
        /// <summary>
        /// NotNull tells analysis tools that the attribute name must be given.
        /// </summary>
        public AspRequiredAttributeAttribute([NotNull] string attribute) => Attribute = attribute;

        public String Attribute { get; private set; }
    }

    /// <summary>
    /// ASP.NET attribute. Indicates a child control tag and its type for the marked class
    /// </summary>
    [AttributeUsage(AttributeTargets.Class, AllowMultiple = true)]
    sealed class AspChildControlTypeAttribute : Attribute
    {
        /// <summary>
        /// Both arguments are required. AllowMultiple lets one class declare several child tags,
        /// each with its own control type.
        /// </summary>
        public AspChildControlTypeAttribute(string tagName, Type controlType)
        {
            TagName = tagName;
            ControlType = controlType;
        }

        public string TagName { get; private set; }

        public Type ControlType { get; private set; }
    }

    /// <summary>
    /// ASP.NET attribute. Indicates a data field
    /// </summary>
    [AttributeUsage(AttributeTargets.Property | AttributeTargets.Method)]
    sealed class AspDataFieldAttribute : Attribute { }

    /// <summary>
    /// ASP.NET attribute. Indicates a list of data fields
    /// </summary>
    [AttributeUsage(AttributeTargets.Property | AttributeTargets.Method)]
    sealed class AspDataFieldsAttribute : Attribute { }

    /// <summary>
    /// ASP.NET attribute. Indicates a property that holds a method name
    /// </summary>
    [AttributeUsage(AttributeTargets.Property)]
    sealed class AspMethodPropertyAttribute : Attribute { }

    /// <summary>
    /// Like the attributes above, these enums have no access modifier, so they are internal to this
    /// assembly. Values are explicit, so reordering members does not change them.
    /// </summary>
    enum AssertionConditionType
    {
        IS_TRUE = 0,
        IS_FALSE = 1,
        IS_NULL = 2,
        IS_NOT_NULL = 3
    }

    /// <summary>
    /// UpdatedContent is 6 (ModifyExistingContent 2 plus 4), so a check for ModifyExistingContent
    /// also matches UpdatedContent.
    /// </summary>
    [Flags]
    enum CollectionAccessType
    {
        /// <summary>
        /// None is 0, so HasFlag(None) is always true. Test for it with == instead.
        /// </summary>
        None = 0,
        Read = 1,
        ModifyExistingContent = 2,
        UpdatedContent = ModifyExistingContent | 4
    }

    /// <summary>
    /// Default is 7 (Access 1, Assign 2, InstantiatedWithFixedConstructorSignature 4) and leaves
    /// out InstantiatedNoFixedConstructorSignature (8). C# allows Default to refer to members
    /// declared after it.
    /// </summary>
    [Flags]
    enum ImplicitUseKindFlags
    {
        Default = Access | Assign | InstantiatedWithFixedConstructorSignature,
        Access = 1,
        Assign = 2,
        InstantiatedWithFixedConstructorSignature = 4,
        InstantiatedNoFixedConstructorSignature = 8
    }

    /// <summary>
    /// Default equals Itself (1). WithMembers is 3, covering the marked element and its members.
    /// </summary>
    [Flags]
    enum ImplicitUseTargetFlags
    {
        Default = Itself,
        Itself = 1,
        Members = 2,
        /// <summary>
        /// WithMembers includes Itself, so HasFlag(Itself) is also true for it.
        /// </summary>
        WithMembers = Itself | Members
    }
}
