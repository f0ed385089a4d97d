/*
 * Holds license items keyed by one integer folded from product line, product code and version.
 * Lookups take the three numbers, and enumeration yields the stored items.
 */
using System;
using System.Collections;
using System.Collections.Generic;

namespace Renlarex.Core.Licensing
{
	public class LicenseItemCollection : IEnumerable<LicenseItem>
	{
  	private readonly Dictionary<int, LicenseItem> _internalDictionary;

		public LicenseItemCollection()
		{
			_internalDictionary = new Dictionary<int, LicenseItem>();
		}

		public bool Contains(int productLine, int productCode, int version)
		{
			return _internalDictionary.ContainsKey(GetKey(productLine, productCode, version));
		}

		public void Add(LicenseItem productLicense)
		{
			// Dictionary.Add throws ArgumentException when an item with the same folded key is
			// already present.
			_internalDictionary.Add(GetKey(productLicense), productLicense);
		}

    public LicenseItem this[int productLine, int productCode, int version]
    {
      get 
      {
        // An absent triple throws KeyNotFoundException; TryGetValue checks Contains first to avoid
        // that.
        return _internalDictionary[GetKey(productLine, productCode, version)];
      }
    }

		public bool TryGetValue(int productLine, int productCode, int version, out LicenseItem productLicense)
		{
		  if(Contains(productLine, productCode, version))
		  {
			  productLicense = this[productLine, productCode, version];
			  return true;
		  }
      productLicense = null;
      return false;
		}

	  public void Clear()
	  {
      if(_internalDictionary != null)
        _internalDictionary.Clear();
	  }

	  public IEnumerator<LicenseItem> GetEnumerator()
	  {
	    // Items come back in dictionary value order, which the dictionary does not guarantee.
	    return _internalDictionary.Values.GetEnumerator();
	  }

	  IEnumerator IEnumerable.GetEnumerator()
	  {
	    return _internalDictionary.Values.GetEnumerator();
	  }

	  private static int GetKey(int productLine, int productCode, int version)
		{
      return productLine*100000 + productCode*1000 + version;
		}

		private static int GetKey(LicenseItem licenseItem)
		{
      return GetKey(licenseItem.ProductLine, licenseItem.ProductCode, licenseItem.Version);
		}
	}
}
