/*
 * Maps user names to numeric ids from the USysUserID entity, creating a row for unknown names, and
 * remembers only the last name looked up.
 */
using System;
using System.Globalization;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Devices;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Engine;

public class UserIdManager
{
	private readonly MainDevice _device;

	private string _currentUser;

	private int _currentUserId;

	public UserIdManager(MainDevice device)
	{
		_device = device;
	}

	public int GetUserId(string userName)
	{
		// Ordinal, case-sensitive match, so the same name in a different casing triggers a new
		// query.
		if (_currentUser == userName)
		{
			return _currentUserId;
		}
		QueryParameterList queryParameterList = new QueryParameterList();
		queryParameterList.AddClauseParameter("UserName", userName);
		USysUserIDItem uSysUserIDItem = _device.Entities.USysUserID.GetItem(queryParameterList);
		if (uSysUserIDItem == null)
		{
			// A new user gets the key returned by GetTan and is saved at once.
			uSysUserIDItem = _device.Entities.USysUserID.Create(_device.GetTan("USysUserID", 0, 1));
			uSysUserIDItem.UserName = userName;
			uSysUserIDItem.Save();
		}
		_currentUserId = uSysUserIDItem.UserID;
		_currentUser = userName;
		return _currentUserId;
	}

	public int GetUserId(string userName, ref string allUsers)
	{
		GetUserId(userName);
		string userIdText = _currentUserId.ToString(CultureInfo.InvariantCulture);
		if (string.IsNullOrEmpty(allUsers))
		{
			allUsers = userIdText;
		}
		else if ((";" + allUsers + ";").IndexOf(";" + userIdText + ";", StringComparison.Ordinal) < 0)
		{
			allUsers = allUsers + ";" + userIdText;
		}
		return _currentUserId;
	}
}
