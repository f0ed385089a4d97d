/*
 * Typed value store inside a ParameterBag, one per TypeCode: keys compare case-insensitively under
 * the invariant culture, and the parent bag records which type each key currently has.
 */
using System;
using System.Collections.Generic;
using Renlarex.Core.Tools;
using System.Globalization;

namespace Renlarex.OfficeLine.Shared
{
  public class ParameterBagValueCollection<T>
	{
	  private Dictionary<string, T> _values;
	  private ParameterBag _parent;
	  private TypeCode _typeCode;

	  internal ParameterBagValueCollection(ParameterBag parent, TypeCode typeCode)
		{
		_typeCode = typeCode;
		_parent = parent;
		_values = new Dictionary<string, T>(StringComparer.Create(CultureInfo.InvariantCulture, true));
		}

	  public T this[string key]
	  {
		get
		  {
		  // Reading a key that is registered under another type throws ParameterBagTypException
		  // instead of returning a value.
		  if (_parent.GetParameterType(key) == _typeCode)
			{
			return _values.GetValueEx(key);
			}
		  throw new ParameterBagTypException(Properties.Resources.ParameterBagTypErrorFormat(key, _parent.GetParameterType(key), _typeCode));
		  }
		set
		  {
		  // Dictionary.Add throws on an existing key, so the parent's removal must run before the
		  // add.
		  _parent.RemoveParameter(key);
		  _parent.ItemCollection.Add(key, _typeCode);
		  _values.Add(key, value);
		  }
	  }

	  internal void Remove(string key)
		{
		_values.Remove(key);
		}

	  internal void Clear()
		{
		_values.Clear();
		}
	  }
  }
