/*
 * Defines the shared base for data-class requests and the execute request built on it.
 * DataClassRequestBase keeps PartnerId, PackageId and Name in the container and derives a
 * read-only FullName from them that is never stored. DataClassExecuteIn adds the field usage, two
 * input values, the old value, a current number, an InputMask child and filter values. It holds
 * the same set of values as the autocomplete request, which derives from the same base.
 */
using System;
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
	[Serializable()]
	public class DataClassRequestBase : DataContainer
	{
		#region Construction

		public DataClassRequestBase() { }
		public DataClassRequestBase(IDataContainerElement container) : base(container) { }
		#endregion

		#region Properties

		public string PartnerId
		{
			get { return GetValue<string>("PartnerId"); }
			set { this["PartnerId"] = value; }
		}

		public string PackageId
		{
			get { return GetValue<string>("PackageId"); }
			set { this["PackageId"] = value; }
		}

		public string Name
		{
			get { return GetValue<string>("Name"); }
			set { this["Name"] = value; }
		}

		/// <summary>
		/// Computed on each read. BuildMetadataSolutionKey is called with Name, PartnerId and
		/// PackageId, in that order, only when all three are non-empty. If any one is null or
		/// empty, for example Name "X" with PartnerId "", the result is an empty string, not null.
		/// </summary>
		public string FullName
		{
			get
			{
				if (!string.IsNullOrEmpty(Name) && !string.IsNullOrEmpty(PartnerId) && !string.IsNullOrEmpty(PackageId))
					return Utilities.Formatting.BuildMetadataSolutionKey(Name, PartnerId, PackageId);
				return "";
			}
		}
		#endregion
	}

	[Serializable()]
	public class DataClassExecuteIn : DataClassRequestBase
	{
		#region Construction

		public DataClassExecuteIn() { }
		public DataClassExecuteIn( IDataContainerElement container) : base( container) { }
		#endregion

		#region Properties

		public Enumerations.FieldUsage Usage
		{
			get { return GetValue<Enumerations.FieldUsage>( "Usage"); }
			set { this["Usage"] = value; }
		}

		public string InputValue1
		{
			get { return GetValue<string>( "InputValue1"); }
			set { this["InputValue1"] = value; }
		}

		public string InputValue2
		{
			get { return GetValue<string>( "InputValue2"); }
			set { this["InputValue2"] = value; }
		}

		public string OldValue
		{
			get { return GetValue<string>( "OldValue"); }
			set { this["OldValue"] = value; }
		}

		public int CurrentNumber
		{
			get { return GetValue<int>( "CurrentNumber"); }
			set { this["CurrentNumber"] = value; }
		}

		public Renlarex.Shared.RealTimeData.Common.InputMask InputMask
		{
			// The lambda supplies an empty InputMask for GetChild when the child is missing, so
			// callers can write into it directly.
			get { return GetChild<InputMask>( "InputMask", () => new InputMask()); }
			set { SetChild<InputMask>( value, "InputMask"); }
		}

		public string DataClassFilterValues
		{
			get { return GetValue<string>( "DataClassFilterValues"); }
			set { this["DataClassFilterValues"] = value; }
		}
		#endregion

		public override string ToString()
		{
			// Labels itself "DataClassRequest" and joins the two inputs with a slash. With
			// InputValue1 "A" and InputValue2 null, the text ends in "InputValue=A/".
			return string.Format( "DataClassRequest: Usage={0} | InputValue={1}/{2}", Usage, InputValue1, InputValue2);
		}
	}
}
