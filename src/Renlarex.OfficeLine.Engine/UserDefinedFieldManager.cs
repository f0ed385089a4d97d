/*
 * Loads the user-defined field definitions of a class from the USysClassFields entity and caches
 * one collection per class name, ignoring case. GetUserDefinedFields fills the cache on the first
 * request for a class and hands out a clone, so callers can change values without touching the
 * cached copy. Reset with the Data flag clears the cache, so the next request reads the database
 * again.
 */
using System;
using System.Collections.Concurrent;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Devices;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Engine;

public class UserDefinedFieldManager : IStatusBoundObject
{
	private readonly MainDevice _device;

	private readonly ConcurrentDictionary<string, UserDefinedFieldCollection> _cache;

	/// <summary>
	/// Serializes cache misses so a class is queried only once even when threads ask at the same
	/// time, and keeps Clear from running in the middle of a load.
	/// </summary>
	private readonly object _cacheLock = new object();

	public UserDefinedFieldManager(MainDevice device)
	{
		_device = device;
		_cache = new ConcurrentDictionary<string, UserDefinedFieldCollection>(StringComparer.OrdinalIgnoreCase);
	}

	public void Reset(StatusBinding statusBinding)
	{
		if ((statusBinding & StatusBinding.Data) == StatusBinding.Data)
		{
			InternalReset();
		}
	}

	public void Load()
	{
	}

	public UserDefinedFieldCollection GetUserDefinedFields(string className)
	{
		InternalLoad(className);
		return _cache[className].Clone();
	}

	private void InternalReset()
	{
		lock (_cacheLock)
		{
			_cache.Clear();
		}
	}

	private void InternalLoad(string className)
	{
		lock (_cacheLock)
		{
			if (_cache.ContainsKey(className))
			{
				return;
			}
			UserDefinedFieldCollection userDefinedFieldCollection = new UserDefinedFieldCollection();
			QueryParameterList queryParameterList = new QueryParameterList();
			queryParameterList.AddClauseParameter("Class", className);
			// Loads only rows with a description (NotEquals null gives IS NOT NULL), unlocked
			// ones, sorted by description, and reads only the listed columns.
			queryParameterList.AddClauseParameter("Description", null, ClauseParameterComparisonType.NotEquals);
			queryParameterList.AddClauseParameter("Locked", 0);
			queryParameterList.AddOrderByParameter("Description");
			queryParameterList.AddLookupParameter("Field");
			queryParameterList.AddLookupParameter("Description");
			queryParameterList.AddLookupParameter("Type");
			queryParameterList.AddLookupParameter("Size");
			queryParameterList.AddLookupParameter("MultiLine");
			queryParameterList.AddLookupParameter("Readonly");
			queryParameterList.AddLookupParameter("Nullable");
			queryParameterList.AddLookupParameter("DefaultValue");
			queryParameterList.AddLookupParameter("WSIstAktiv");
			queryParameterList.AddLookupParameter("WSIstSichtbar");
			queryParameterList.AddLookupParameter("LayoutTab");
			USysClassFieldsSet uSysClassFieldsSet = _device.Entities.USysClassFields.GetList(queryParameterList);
			// A null result is cached as an empty collection, so the class is not queried again
			// until a reset.
			if (uSysClassFieldsSet != null)
			{
				foreach (USysClassFieldsItem row in uSysClassFieldsSet)
				{
					// Missing Size, Type and LayoutTab values fall back to 0; Type is cast
					// straight to UserDefinedFieldType.
					UserDefinedField field = new UserDefinedField(row.Field, row.Description, row.Size.GetValueOrDefault(), row.Readonly, (UserDefinedFieldType)row.Type.GetValueOrDefault(), row.Nullable, row.DefaultValue, row.WSIstAktiv, row.WSIstSichtbar, row.LayoutTab.GetValueOrDefault(), row.MultiLine);
					// Two rows with the same Field name (ignoring case) make Add throw, and
					// nothing is cached for that class.
					userDefinedFieldCollection.Add(field);
				}
			}
			_cache.TryAdd(className, userDefinedFieldCollection);
		}
	}
}
