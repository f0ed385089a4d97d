/*
 * A tracing provider record holding a GUID, an optional display name, keywords and a level. It can
 * be built from a GUID and a name, or from a ProviderInfo, in which case the id text is parsed as
 * a GUID and the level text is mapped by name. Name falls back to the GUID text when empty, and
 * ToString returns that name.
 */
using System;

namespace Renlarex.Core.Logging.ETW
{
	public class Provider : IProvider
    {
		public Provider()
        {
        }

		public Provider(ProviderInfo providerInfo)
		{
			InitializeData(providerInfo);
		}

		public const string ProviderPrefix = "Sage";
        private string _name;

		private void InitializeData(ProviderInfo providerInfo)
		{
			// Guid.Parse throws for text that is not a GUID, so a bad id fails construction.
			Id = Guid.Parse(providerInfo.Id);
			Name = providerInfo.Name;
			Level = ConvertStringToLevel(providerInfo.Level);
		}

        private static ProviderLevel ConvertNumberToLevel(string level)
        {
			switch (level)
			{
				case "0":
					return ProviderLevel.None;
				case "1":
					return ProviderLevel.Critical;
				case "2":
					return ProviderLevel.Error;
				case "3":
					return ProviderLevel.Warning;
				case "4":
					return ProviderLevel.Information;
				case "5":
					return ProviderLevel.Verbose;
				default:
					return ProviderLevel.None;
			}
        }

        private static ProviderLevel ConvertStringToLevel(string level)
		{
			switch (level)
			{
				case "None":
					return ProviderLevel.None;
				case "Critical":
					return ProviderLevel.Critical;
				case "Error":
					return ProviderLevel.Error;
				case "Warning":
					return ProviderLevel.Warning;
				case "Information":
					return ProviderLevel.Information;
				case "Verbose":
					return ProviderLevel.Verbose;
				// Unknown or null level names become Warning, not None.
				default:
					return ProviderLevel.Warning;
			}
		}

        /// <summary>
        /// Gets the provider guid
        /// </summary>
        public Guid Id { get; private set; }

		public string Keywords { get; set; }
		public ProviderLevel Level { get; set; }
		public string Name
        {
			get
			{
                // A null or empty name falls back to the GUID text, so providers built without a
                // name still have something to display.
                if (!string.IsNullOrEmpty(_name))
                {
					return _name;
                }

				return Id.ToString();
			}
			set
			{
				_name = value;
			}
		}

		public Provider(Guid id)
			: this(id, null)
        {
        }

		public Provider(Guid id, string name)
		{
			Id = id;
			Name = name;
		}

		public override string ToString()
		{
			return Name;
		}
	}
}
