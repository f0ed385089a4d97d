/*
 * Tracks a lease that counts down from an initial length and is extended on Renew. All state is
 * read and written under one lock.
 */
using System;

namespace Renlarex.Core.Tools
{
	public class ExpirationLease : IExpirationLease
	{
		public System.TimeSpan InitialLeaseTime { get; private set; }

		public System.TimeSpan RenewOnCallTime { get; set; }

		public DateTime LastRenewal { get; private set; }

		private TimeSpan _leaseTime;

		private readonly object _statusLock;

		public ExpirationLease(TimeSpan initialLeaseTime, TimeSpan renewOnCallTime)
		{
			_statusLock = new object();
			InitialLeaseTime = initialLeaseTime;
			RenewOnCallTime = renewOnCallTime;
			_leaseTime = initialLeaseTime;
			LastRenewal = DateTime.Now;
		}

		public void Renew()
		{
			lock (_statusLock)
			{
				// Keeps whichever is longer, the remaining time or RenewOnCallTime. Example: 10
				// min initial, 2 min renew, renewed after 9 min: remaining 1 min becomes 2 min;
				// renewed after 3 min, remaining 7 min stays 7 min.
				_leaseTime = TimeSpan.FromMilliseconds(Math.Max(GetCurrentLeaseTime().TotalMilliseconds, RenewOnCallTime.TotalMilliseconds));
				LastRenewal = DateTime.Now;
			}
		}

		public System.TimeSpan GetCurrentLeaseTime()
		{
			System.TimeSpan currentLeaseTime;
			lock (_statusLock)
			{
				var leaseTime = _leaseTime.TotalMilliseconds;
				currentLeaseTime = DateTime.Now - LastRenewal;
				// Remaining time is clamped at zero, never negative.
				currentLeaseTime = TimeSpan.FromMilliseconds(Math.Max(leaseTime - currentLeaseTime.TotalMilliseconds, 0));
			}
			return currentLeaseTime;
		}

		public bool IsIdle()
		{
			lock (_statusLock)
			{
				// The nested lock is re-entered by the same thread, since Monitor locks are
				// reentrant.
				return GetCurrentLeaseTime() <= TimeSpan.Zero;
			}
		}
	}
}
