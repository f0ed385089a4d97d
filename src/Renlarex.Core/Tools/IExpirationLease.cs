/*
 * A lease with a fixed initial time and a settable renew time, plus calls to read the current
 * time, test for idleness and renew.
 */
using System;

namespace Renlarex.Core.Tools
{
	public interface IExpirationLease
	{
		TimeSpan InitialLeaseTime { get; }
		TimeSpan RenewOnCallTime { get; set; }


		TimeSpan GetCurrentLeaseTime();

		bool IsIdle(); 

		void Renew();
	}
}
