using System.Configuration;

namespace Renlarex.Core.Configuration
{
  /// <summary>
  /// A basic-map collection of <typeparamref name="T"/> elements written under the given item name.
  /// Subclasses supply the element key.
  /// </summary>
  public abstract class BaseConfigurationElementCollection<T> : ConfigurationElementCollection
    where T : ConfigurationElement, new()
  {
    private readonly string _addItemName;

    protected BaseConfigurationElementCollection(string addItemName)
    {
      _addItemName = addItemName;
    }

    public override ConfigurationElementCollectionType CollectionType
    {
      get { return ConfigurationElementCollectionType.BasicMap; }
    }

    protected override string ElementName
    {
      get { return _addItemName; }
    }

    public T this[int index]
    {
      get { return (T)BaseGet(index); }
    }

    protected override ConfigurationElement CreateNewElement()
    {
      return new T();
    }
  }
}
