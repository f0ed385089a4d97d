/*
 * Describes one user-defined field (name, type, size, flags, layout tab) and holds its current
 * value. The full constructor stores the metadata and calls ResetValue, which turns the text
 * default into a typed value. The Value setter then rejects empty input on non-nullable fields,
 * and Clone copies both the metadata and the current value.
 */
using System;
using System.Globalization;

namespace Renlarex.OfficeLine.Engine;

public class UserDefinedField : ICloneable
{
	private string _name;

	private string _description;

	private int _size;

	private bool _isReadOnly;

	private UserDefinedFieldType _typ;

	private bool _isNullable;

	private string _defaultValue;

	/// <summary>
	/// Holds the typed value; ResetValue and Clone write it directly, which skips the emptiness
	/// check in the Value setter.
	/// </summary>
	private object _value;

	private bool _isWSEnabled;

	private bool _isWSVisible;

	private short _layoutTab;

	private bool _isMultiLine;

	/// <summary>
	/// Leaves every field at its type default and does not call ResetValue, so Value stays null.
	/// </summary>
	public UserDefinedField()
	{
	}

	public UserDefinedField(string name, string description, int size, bool isReadOnly, UserDefinedFieldType typ, bool isNullable, string defaultValue)
		: this(name, description, size, isReadOnly, typ, isNullable, defaultValue, isWSEnabled: false, isWSVisible: false, 0, isMultiLine: false)
	{
	}

	public UserDefinedField(string name, string description, int size, bool isReadOnly, UserDefinedFieldType typ, bool isNullable, string defaultValue, bool isWSEnabled)
		: this(name, description, size, isReadOnly, typ, isNullable, defaultValue, isWSEnabled, isWSVisible: false, 0, isMultiLine: false)
	{
	}

	public UserDefinedField(string name, string description, int size, bool isReadOnly, UserDefinedFieldType typ, bool isNullable, string defaultValue, bool isWSEnabled, bool isWSVisible, short layoutTab, bool isMultiLine)
	{
		_name = name;
		_description = description;
		_size = size;
		_isReadOnly = isReadOnly;
		_typ = typ;
		_isNullable = isNullable;
		_defaultValue = defaultValue;
		_isWSEnabled = isWSEnabled;
		_isWSVisible = isWSVisible;
		_layoutTab = layoutTab;
		_isMultiLine = isMultiLine;
		ResetValue();
	}

	public short LayoutTab => _layoutTab;

	public string Name
	{
		get
		{
			return _name;
		}
		set
		{
			_name = value;
		}
	}

	public string Description => _description;

	public int Size => _size;

	public bool IsMultiLine => _isMultiLine;

	public bool IsReadOnly => _isReadOnly;

	public UserDefinedFieldType Typ => _typ;

	public bool IsNullable => _isNullable;

	public bool IsWSEnabled => _isWSEnabled;

	public bool IsWSVisible => _isWSVisible;

	public string DefaultValue => _defaultValue;

	public object Value
	{
		get
		{
			return _value;
		}
		set
		{
			// Convert.ToString turns null into an empty string, so null is also rejected when the
			// field is not nullable.
			if (!_isNullable && Convert.ToString(value, CultureInfo.CurrentCulture).Length == 0)
			{
				throw new UserDefinedFieldEmptyValueException(_description);
			}
			_value = value;
		}
	}

	public UserDefinedField Clone()
	{
		// Sets _value after the constructor's ResetValue, so the copy keeps the current value
		// rather than the default.
		return new UserDefinedField(_name, _description, _size, _isReadOnly, _typ, _isNullable, _defaultValue, _isWSEnabled, _isWSVisible, _layoutTab, _isMultiLine)
		{
			_value = _value
		};
	}

	public void ResetValue()
	{
		_value = null;
		// Without a default, the value stays null for every type.
		if (string.IsNullOrEmpty(_defaultValue))
		{
			return;
		}
		switch (_typ)
		{
		default:
			return;
		case UserDefinedFieldType.Boolean:
		case UserDefinedFieldType.Integer:
			// Boolean defaults are stored as Int16 too, e.g. "1" becomes (short)1; a default that
			// does not parse makes the constructor throw.
			_value = Convert.ToInt16(_defaultValue, CultureInfo.CurrentCulture);
			return;
		case UserDefinedFieldType.LongInteger:
			_value = Convert.ToInt32(_defaultValue, CultureInfo.CurrentCulture);
			return;
		case UserDefinedFieldType.Money:
		{
			// Commas become periods before an invariant parse, e.g. "12,50" becomes 12.50m
			// whatever the current culture.
			_value = Convert.ToDecimal(Convert.ToString(_defaultValue).Replace(",", "."), CultureInfo.InvariantCulture);
			return;
		}
		case UserDefinedFieldType.Date:
			_value = Convert.ToDateTime(_defaultValue, CultureInfo.CurrentCulture);
			return;
		case UserDefinedFieldType.Text:
			break;
		case UserDefinedFieldType.ObjectReference:
		case UserDefinedFieldType.ListReference:
		case UserDefinedFieldType.Time:
			return;
		}
		// Only Text reaches here and stores the default string unchanged; reference, Time and
		// unlisted types stay null.
		_value = _defaultValue;
	}

	object ICloneable.Clone()
	{
		return Clone();
	}
}
