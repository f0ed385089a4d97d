/*
 * Declares internal attribute classes in the JetBrains.Annotations namespace that mark
 * nullability, format-string methods, purity, templates and view locations. They carry no
 * behaviour: each only stores its constructor or property values, and its AttributeUsage limits
 * where it may be applied and whether it may repeat. Code such as the cache uses them as markers,
 * for example NotNull and CanBeNull on parameters.
 */
using System;

#pragma warning disable 1591

namespace JetBrains.Annotations
{
  /// <summary>
  /// Marks a member or parameter that may hold null; this is a marker only and enforces nothing at
  /// runtime.
  /// </summary>
  [AttributeUsage(
    AttributeTargets.Method | AttributeTargets.Property |
    AttributeTargets.Field | AttributeTargets.Event | 
    AttributeTargets.Parameter | AttributeTargets.Delegate)]
  internal sealed class CanBeNullAttribute : Attribute { }

  [AttributeUsage(
    AttributeTargets.Method | AttributeTargets.Property |
    AttributeTargets.Field | AttributeTargets.Event | 
    AttributeTargets.Parameter | AttributeTargets.Delegate)]
  internal sealed class NotNullAttribute : Attribute { }

  /// <summary>
  /// Records by name which parameter of the marked method holds the format string.
  /// </summary>
  [AttributeUsage(
    AttributeTargets.Constructor | AttributeTargets.Method |
    AttributeTargets.Property | AttributeTargets.Delegate)]
  internal sealed class StringFormatMethodAttribute : Attribute
  {
    public StringFormatMethodAttribute(string formatParameterName)
    {
      FormatParameterName = formatParameterName;
    }
    public string FormatParameterName { get; private set; }
  }

  [AttributeUsage(
    AttributeTargets.Property | AttributeTargets.Field | AttributeTargets.Parameter)]
  internal sealed class ValueProviderAttribute : Attribute
  {
    /// <summary>
    /// Stores the given name as is; the NotNull mark on Name is not checked here.
    /// </summary>
    public ValueProviderAttribute(string name)
    {
      Name = name;
    }

    [NotNull]
    public string Name { get; private set; }
  }

  [AttributeUsage(AttributeTargets.Parameter)]
  internal sealed class InvokerParameterNameAttribute : Attribute {}

  [AttributeUsage(AttributeTargets.All)]
  internal sealed class LocalizationRequiredAttribute : Attribute
  {
    /// <summary>
    /// A parameterless use means localization is required, because it chains to the constructor
    /// with true.
    /// </summary>
    public LocalizationRequiredAttribute() : this(true) { }
    public LocalizationRequiredAttribute(bool required)
    {
      Required = required;
    }

    public bool Required { get; private set; }
  }

  [AttributeUsage(AttributeTargets.Class | AttributeTargets.Struct | AttributeTargets.Interface)]
  internal sealed class CannotApplyEqualityOperatorAttribute : Attribute { }

  /// <summary>
  /// Allowed several times on one class; it is applied to itself with typeof(Attribute) as the base
  /// type.
  /// </summary>
  [AttributeUsage(AttributeTargets.Class, AllowMultiple = true)]
  [BaseTypeRequired(typeof(Attribute))]
  internal sealed class BaseTypeRequiredAttribute : Attribute
  {
    public BaseTypeRequiredAttribute([NotNull] Type baseType)
    {
      BaseType = baseType;
    }

    [NotNull]
    public Type BaseType { get; private set; }
  }

  [AttributeUsage(AttributeTargets.Parameter)]
  internal sealed class InstantHandleAttribute : Attribute { }

  [AttributeUsage(AttributeTargets.Method)]
  internal sealed class PureAttribute : Attribute { }

  [AttributeUsage(AttributeTargets.Method)]
  internal sealed class SourceTemplateAttribute : Attribute { }

  /// <summary>
  /// Its three properties are settable, so they are given as named arguments, and the attribute may
  /// repeat on one method or parameter.
  /// </summary>
  [AttributeUsage(AttributeTargets.Method | AttributeTargets.Parameter, AllowMultiple = true)]
  internal sealed class MacroAttribute : Attribute
  {
    public string Expression { get; set; }
    public int Editable { get; set; }
    public string Target { get; set; }
  }

  /// <summary>
  /// These assembly-level attributes may repeat, and each stores one location format string
  /// unchanged.
  /// </summary>
  [AttributeUsage(AttributeTargets.Assembly, AllowMultiple = true)]
  internal sealed class AspMvcAreaMasterLocationFormatAttribute : Attribute
  {
    public AspMvcAreaMasterLocationFormatAttribute(string format)
    {
      Format = format;
    }

    public string Format { get; private set; }
  }

  [AttributeUsage(AttributeTargets.Assembly, AllowMultiple = true)]
  internal sealed class AspMvcAreaPartialViewLocationFormatAttribute : Attribute
  {
    public AspMvcAreaPartialViewLocationFormatAttribute(string format)
    {
      Format = format;
    }

    public string Format { get; private set; }
  }

  [AttributeUsage(AttributeTargets.Assembly, AllowMultiple = true)]
  internal sealed class AspMvcAreaViewLocationFormatAttribute : Attribute
  {
    public AspMvcAreaViewLocationFormatAttribute(string format)
    {
      Format = format;
    }

    public string Format { get; private set; }
  }

  [AttributeUsage(AttributeTargets.Assembly, AllowMultiple = true)]
  internal sealed class AspMvcMasterLocationFormatAttribute : Attribute
  {
    public AspMvcMasterLocationFormatAttribute(string format)
    {
      Format = format;
    }

    public string Format { get; private set; }
  }
}
