/*
 * A serializable exception with error code 1300 and a resource message formatted with the field
 * description. The protected constructor rebuilds it from serialization data.
 */
using System;
using System.Runtime.Serialization;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Engine
{
	#region UserDefinedFieldEmptyValueException

	[Serializable]
	class UserDefinedFieldEmptyValueException : OfficeLineException
	{
		private const int UserDefinedFieldEmptyValueError = 1300;

		public UserDefinedFieldEmptyValueException(string fieldDescription)
			: base(UserDefinedFieldEmptyValueError, Properties.Resources.UserDefinedFieldEmptyValueWarningFormat(fieldDescription))
		{
		}

		protected UserDefinedFieldEmptyValueException(SerializationInfo info, StreamingContext context)
			: base(info, context)
		{
		}
	}

	#endregion
}
