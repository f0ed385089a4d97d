/*
 * Swaps the "CustomParams" entry of a ParameterBag, whose stored value is an interop wrapper, for
 * the ParameterBag read from the wrapper's public instance property "GetRealObject". The
 * reflection lookup for that property runs once, on the first non-null wrapper seen, and is kept
 * in a static field for all later calls.
 */
using System.Reflection;
using System.ServiceModel;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.ControlCenter
{
	public class ParameterBagHelper
	{
		/// <summary>
		/// Gets the interop property.
		/// </summary>
		private static PropertyInfo InteropGetRealObjectProperty;

		public static void ReplaceCreepyCustomParams(ParameterBag customParams)
		{
			if (customParams.ExistParameter(CustomParamsName))
			{
				// The value InteropParameterBag wrapping the remote ParameterBag. We need the contained ParameterBag.
				customParams.ObjectValues[CustomParamsName] = GetCreepyCustomParamsInteropParameterBag(customParams);
			}
		}

		private static ParameterBag GetCreepyCustomParamsInteropParameterBag(ParameterBag parameterBag)
		{
			var bagObject = parameterBag.ObjectValues[CustomParamsName];
			if (bagObject != null)
			{
				// The PropertyInfo is taken from the runtime type of the first wrapper handled,
				// and every later call reuses it without looking it up again.
				var getRealObjectProperty = InteropGetRealObjectProperty
				                            ?? (InteropGetRealObjectProperty = bagObject.GetType().GetProperty("GetRealObject", BindingFlags.Instance | BindingFlags.Public));

				var realBagObject = getRealObjectProperty.GetValue(bagObject);
				return (ParameterBag) realBagObject;
			}
			// A null entry yields null, so ReplaceCreepyCustomParams writes null back and the key
			// stays present.
			return null;
		}

		public const string CustomParamsName = "CustomParams";
	}
}
