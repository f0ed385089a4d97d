/*
 * Keyed set of UserDefinedField items looked up by Name without regard to case, so adding two
 * fields whose names differ only in case throws; Clone deep-copies each field.
 */
using System;
using System.Collections.ObjectModel;

namespace Renlarex.OfficeLine.Engine;

public class UserDefinedFieldCollection : KeyedCollection<string, UserDefinedField>
{
	public UserDefinedFieldCollection()
		: base(StringComparer.OrdinalIgnoreCase)
	{
	}

	protected override string GetKeyForItem(UserDefinedField item)
	{
		return item.Name;
	}

	public UserDefinedFieldCollection Clone()
	{
		UserDefinedFieldCollection userDefinedFieldCollection = new UserDefinedFieldCollection();
		foreach (UserDefinedField item in this)
		{
			userDefinedFieldCollection.Add(item.Clone());
		}
		return userDefinedFieldCollection;
	}
}
