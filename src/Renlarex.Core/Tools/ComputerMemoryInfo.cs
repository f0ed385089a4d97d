/*
 * Takes a one-off snapshot of physical and virtual memory figures from the Visual Basic
 * ComputerInfo class. The private constructor makes GetComputerMemoryInfo the only way to get an
 * instance, and the values never change after it returns.
 */
namespace Renlarex.Core.Tools
{
	public class ComputerMemoryInfo
	{

		#region public members


		public long AvailablePhysicalMemory { get; private set; }

		public long AvailableVirtualMemory { get; private set; }

		public static ComputerMemoryInfo GetComputerMemoryInfo()
		{
			var theResult = new ComputerMemoryInfo();
			Microsoft.VisualBasic.Devices.ComputerInfo ci = new Microsoft.VisualBasic.Devices.ComputerInfo();

			// ComputerInfo reports these as ulong; each is cast to long.
			theResult.AvailablePhysicalMemory = (long)ci.AvailablePhysicalMemory;
			theResult.AvailableVirtualMemory = (long)ci.AvailableVirtualMemory;
			theResult.TotalPhysicalMemory = (long)ci.TotalPhysicalMemory;
			theResult.TotalVirtualMemory = (long)ci.TotalVirtualMemory;

			return theResult;
		}

		public long TotalPhysicalMemory { get; private set; }
		public long TotalVirtualMemory { get; private set; }
		#endregion
		#region private constructors

		private ComputerMemoryInfo()
		{ }

		#endregion
	}

}
