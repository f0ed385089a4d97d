using System;
using System.IO;

namespace Renlarex.Core.Tools
{
	public class FileChangedChecker
	{
		private readonly string _filePath;
		private DateTime _lastWriteTime = DateTime.MinValue;

		public FileChangedChecker(string filePath)
		{
			_filePath = filePath;
			_lastWriteTime = CurrentLastWriteTime;
		}


		/// <summary>
		/// Checks if the file has been changed. If changed, IsChanged get true and once read it is passed to false.
		/// </summary>
		public bool IsChanged
		{
			// Reading resets the state: a second read without a new write returns false.
			get
			{
				var dt = CurrentLastWriteTime;
				if (_lastWriteTime.Equals(dt))
				{
					return false;
				}
				_lastWriteTime = dt;
				return true;
			}
		}

		public void SetUnchanged()
		{
			_lastWriteTime = CurrentLastWriteTime;
		}

		private DateTime CurrentLastWriteTime
		{
			get
			{
				var fileInfo = new FileInfo(_filePath);
				// A missing file maps to DateTime.MaxValue, so creating or deleting the file also
				// counts as a change.
				if (fileInfo.Exists)
				{
					return fileInfo.LastWriteTime.ToLocalTime();
				}
				return DateTime.MaxValue; //return a non existing datetime for initialization
			}
		}
	}
}
