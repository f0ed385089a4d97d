/*
 * Carries license-count queries. The request names a partner, a package and a language. The
 * response reports total, existing and free element counts, two per-solution existing counts and
 * an error text. Unlike the other responses here, it derives directly from DataContainer and keeps
 * its own Error field. The value -1 in the counts marks an unlimited license, which the
 * constructor writes and IsUnlimited reads back.
 */
using System;
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
	public class LicensedElementCountRequest : DataContainer
	{
		public LicensedElementCountRequest()
		{
		}

		public LicensedElementCountRequest(IDataContainerElement element)
			: base(element)
		{
		}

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

		public string Language
		{
			get { return GetValue<string>("Language"); }
			set { this["Language"] = value; }
		}
	}

	public class LicensedElementCountResponse : DataContainer
	{
        /// <summary>
        /// One instance is created once, with all three counts at -1 and an empty error, and it is
        /// shared by every reader of this field.
        /// </summary>
        public static LicensedElementCountResponse Unlimited = new LicensedElementCountResponse(true, String.Empty);

        public static LicensedElementCountResponse Invalid(string error)
        {
            return new LicensedElementCountResponse(false, error);
        }

        /// <summary>
        /// Unlimited sets Total, Existing and Free to -1, otherwise to 0; the two per-solution
        /// counts are not set here. Error is stored as given, so Invalid("x") yields zeros and
        /// Error "x".
        /// </summary>
        public LicensedElementCountResponse(bool isUnlimited, string error)
        {
            if (isUnlimited)
            {
                Total = -1;
                Existing = -1;
                Free = -1;
            }
            else
            {
                Total = 0;
                Existing = 0;
                Free = 0;
            }

            Error = error;
        }

	    /// <summary>
	    /// Chains to the limited case with an empty error, so a default response reports 0 total, 0
	    /// existing and 0 free.
	    /// </summary>
	    public LicensedElementCountResponse()
            : this(false, String.Empty)
        {
        }

		public LicensedElementCountResponse(IDataContainerElement element)
			: base(element)
		{
		}

	    public bool IsUnlimited
	    {
            get
            {
                // Only Total is checked, so a response with Total -1 counts as unlimited whatever
                // Existing or Free hold.
                return Total == -1;
            }
	    }

		public int Total
		{
			get { return GetValue<int>("Total"); }
			set { this["Total"] = value; }
		}

		public int Existing
		{
			get { return GetValue<int>("Existing"); }
			set { this["Existing"] = value; }
		}

		public int ExistingCurrentSolution
		{
			get { return GetValue<int>("ExistingCurrentSolution"); }
			set { this["ExistingCurrentSolution"] = value; }
		}

		public int ExistingLicensedCurrentSolution
		{
			get { return GetValue<int>("ExistingLicensedCurrentSolution"); }
			set { this["ExistingLicensedCurrentSolution"] = value; }
		}

		public int Free
        {
			get { return GetValue<int>("Free"); }
			set { this["Free"] = value; }
        }

        public string Error
        {
            get { return GetValue<string>("Error"); }
            set { this["Error"] = value; }
        }
	}
}
