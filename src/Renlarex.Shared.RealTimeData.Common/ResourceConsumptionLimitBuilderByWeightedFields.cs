/*
 * Computes paging and record-count limits for a list from a weighted field index, scaling record
 * limits by an optional configured multiplier. The constructor reads the multiplier once, and
 * GetRecordLimit picks a tiered maximum whose tier also sets the default.
 */
using System;

namespace Renlarex.Shared.RealTimeData.Common
{
    public class ResourceConsumptionLimit
    {
        public int Default { get; set; }

        public int Min { get; set; }

        public int Max { get; set; }
    }


    public class ResourceConsumptionLimitBuilderByWeightedFields
    {
        private readonly int _multiplier = 1;

        public ResourceConsumptionLimitBuilderByWeightedFields()
        {
            // A missing setting keeps 1; an unconvertible or non-positive value also falls back to
            // 1.
            if (ConfigurationPoint.Current.TryGetValue("ListLimitMultiplier", out object value))
            {
                try
                {
                    _multiplier = Convert.ToInt32(value);
                }
                catch
                {
                }

                if (_multiplier <= 0)
                    _multiplier = 1;
            }
        }

        public ResourceConsumptionLimit GetPageSize(int weightedFieldIndex)
        {
            // Fixed limits; the index argument is not used.
            return new ResourceConsumptionLimit {Min = 1, Default = 300, Max = 500};
        }

        public ResourceConsumptionLimit GetRecordLimit(int weightedFieldIndex)
        {
            var result = new ResourceConsumptionLimit();
            result.Min = 1;
            var max = BuildMaxValue(weightedFieldIndex);
            result.Max = max * _multiplier;
            // The default is derived from the unmultiplied maximum, then multiplied.
            result.Default = BuildDefaultValue(max) * _multiplier;
            return result;
        }

        private int BuildMaxValue(int weightedFieldIndex)
        {
            if (weightedFieldIndex <= 0)
                return 10000;
            // Example: index 200 gives 5000, so the 10000 tier; index 600 gives 1666, so 2000.
            var calculation = 1000000 / weightedFieldIndex;
            return calculation <= 2000 ? 2000 : (calculation <= 10000 ? 10000 : 20000);
        }

        private int BuildDefaultValue(int resultMax)
        {
            // Maps the tiers 2000, 10000 and 20000 to defaults 500, 2000 and 5000.
            return resultMax <= 2000 ? 500 : (resultMax <= 10000 ? 2000 : 5000);
        }
    }
}
