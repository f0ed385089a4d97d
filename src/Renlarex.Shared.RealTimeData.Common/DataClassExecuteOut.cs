/*
 * Holds the result of executing a data class: two return values, two matchcodes, an error message,
 * the data class name and title, an account type and locator fields. The empty constructor starts
 * ReturnValue and ErrorMessage as empty strings. Copy overwrites every property of this instance
 * with the values from another result.
 */
using System;
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
	[Serializable()]
	public class DataClassExecuteOut : DataContainer
	{
		#region Construction

		public DataClassExecuteOut()
		{
			// Only ReturnValue and ErrorMessage get defaults here. ReturnValue2, the matchcodes
			// and the other keys stay unset until they are assigned.
			ReturnValue = "";
			ErrorMessage = "";
		}


		/// <summary>
		/// Writes no defaults, so ReturnValue and ErrorMessage are not set to empty strings on this
		/// path.
		/// </summary>
		public DataClassExecuteOut(IDataContainerElement container) : base(container) { }
		#endregion

		#region Properties

		public string ReturnValue
		{
			get { return GetValue<string>("ReturnValue"); }
			set { this["ReturnValue"] = value; }
		}

		public string ReturnValue2
		{
			get { return GetValue<string>("ReturnValue2"); }
			set { this["ReturnValue2"] = value; }
		}

		public string Matchcode
		{
			get { return GetValue<string>("Matchcode"); }
			set { this["Matchcode"] = value; }
		}

		public string Matchcode2
		{
			get { return GetValue<string>("Matchcode2"); }
			set { this["Matchcode2"] = value; }
		}

		public string ErrorMessage
		{
			get { return GetValue<string>("ErrorMessage"); }
			set { this["ErrorMessage"] = value; }
		}

		public string DataClassFullname
		{
			get { return GetValue<string>("DataClassFullname"); }
			set { this["DataClassFullname"] = value; }
		}

		public string DataClassTitle
		{
			get { return GetValue<string>("DataClassTitle"); }
			set { this["DataClassTitle"] = value; }
		}

		public int AccountType
		{
			get { return GetValue<int>("AccountType"); }
			set { this["AccountType"] = value; }
		}

		public string LocatorValue
		{
			get { return GetValue<string>("LocatorValue"); }
			set { this["LocatorValue"] = value; }
		}

		public string LocatorSign
		{
			get { return GetValue<string>("LocatorSign"); }
			set { this["LocatorSign"] = value; }
		}
		#endregion

		public override string ToString()
		{
			// Shows only ReturnValue and ErrorMessage; matchcodes and locator fields are not
			// printed.
			return string.Format("DataClassExecuteOut: ReturnValue={0} | ErrorMessage={1}", ReturnValue, ErrorMessage);
		}

		/// <summary>
		/// Assigns all ten properties one by one through their setters, so every key on this
		/// container is rewritten even when the source value is null or empty. A null outSource
		/// throws, because its properties are read directly. A property added to this class is not
		/// copied unless a line for it is added here.
		/// </summary>
		public void Copy(DataClassExecuteOut outSource)
		{
			ReturnValue = outSource.ReturnValue;
			ReturnValue2 = outSource.ReturnValue2;
			Matchcode = outSource.Matchcode;
			Matchcode2 = outSource.Matchcode2;
			ErrorMessage = outSource.ErrorMessage;
			DataClassFullname = outSource.DataClassFullname;
			DataClassTitle = outSource.DataClassTitle;
			AccountType = outSource.AccountType;
			LocatorValue = outSource.LocatorValue;
			LocatorSign = outSource.LocatorSign;
		}
	}
}
