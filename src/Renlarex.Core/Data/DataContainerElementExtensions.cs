/*
 * Converts data container elements to a requested type, reusing the element when it already has
 * that type and otherwise building a new one from it. The Clone variants copy first and then
 * convert the copy.
 */
using System;
using JetBrains.Annotations;
using Renlarex.Core.Tools;

namespace Renlarex.Core.Data
{
  public static class DataContainerElementExtensions
  {
    [ContractAnnotation("null => null; notnull => notnull")]
    public static T CastAs<T>([CanBeNull] this IDataContainerElement item)
      where T : class, IDataContainerElement, new()
    {
      if (item == null)
        return null;

      // Order of attempts: an instance that already is a T is returned as is, then
      // DynamicActivator is tried. Only if that yields null is a new T created and filled by
      // CreateFrom.
      var castedItem = item as T;
      if (castedItem != null)
        return castedItem;

      castedItem = DynamicActivator<IDataContainerElement>.TryCreateInstance<T>(item);
      if (castedItem == null)
      {
        castedItem = new T();
        castedItem.CreateFrom(item);
      }
      return castedItem;
    }

    [ContractAnnotation("item:null => null; item:notnull => notnull")]
    public static IDataContainerElement CastAs([CanBeNull] this IDataContainerElement item, [NotNull] Type castTo)
    {
      if (castTo == null)
        throw new ArgumentNullException(nameof(castTo));

      if (item == null)
        return null;

      // Unlike the generic form, there is no CreateFrom fallback. Anything else goes to
      // DynamicActivator.CreateInstance and is cast to IDataContainerElement.
      if (item.GetType().IsSameOrSubclassOf(castTo))
        return item;

      return (IDataContainerElement)DynamicActivator<IDataContainerElement>.CreateInstance(castTo,item);
    }

    [NotNull]
    public static T Clone<T>([NotNull] this IDataContainerElement item)
            where T : class, IDataContainerElement, new()
    {
      if (item == null)
        throw new ArgumentNullException(nameof(item));

      // Clone runs before the cast, so the conversion works on the copy and item is passed only to
      // Clone.
      return item.Clone().CastAs<T>();
    }

    [NotNull]
    public static IDataContainerElement Clone([NotNull] this IDataContainerElement item, [NotNull] Type castTo)
    {
      if (item == null)
        throw new ArgumentNullException(nameof(item));

      return item.Clone().CastAs(castTo);
    }
  }
}
