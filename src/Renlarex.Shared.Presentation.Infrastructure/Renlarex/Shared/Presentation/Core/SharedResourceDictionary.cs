using System;
using System.Collections.Generic;
using System.Windows;

namespace Renlarex.Shared.Presentation.Core
{
    /// <summary>
    /// A resource dictionary whose Source is read once per process: the first instance for a source
    /// loads it, later instances merge that first one instead of parsing the XAML again
    /// (024 ChartDataPoint creates one for every data point).
    /// </summary>
    public class SharedResourceDictionary : ResourceDictionary
    {
        private static readonly Dictionary<Uri, ResourceDictionary> SharedDictionaries = new Dictionary<Uri, ResourceDictionary>();

        private Uri _sourceUri;

        public new Uri Source
        {
            get { return _sourceUri; }
            set
            {
                _sourceUri = value;
                ResourceDictionary loaded;
                lock (SharedDictionaries)
                {
                    if (!SharedDictionaries.TryGetValue(value, out loaded))
                    {
                        base.Source = value;
                        SharedDictionaries.Add(value, this);
                        return;
                    }
                }
                MergedDictionaries.Add(loaded);
            }
        }
    }
}
