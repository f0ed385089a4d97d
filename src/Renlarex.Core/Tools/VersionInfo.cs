/*
 * Serializable holder for a three-part version number and a creation time, printed as
 * major.minor.revision. Every constructor chains to the four-argument one, which assigns through
 * the property setters, so a negative part throws ArgumentOutOfRangeException there as well as on
 * later assignment; the default is 0.0.0 with DateTime.MinValue.
 */
using System;
using System.Security;
using System.Security.Permissions;

using Renlarex.Core.Properties;

namespace Renlarex.Core.Tools
{
  // class for storing version info
  [Serializable()]
  public class VersionInfo
  {
    // default constructor
    public VersionInfo() : this(0,0,0)
    {}

    public VersionInfo(int majorVersion, int minorVersion, int revision) : this(majorVersion, minorVersion, revision, DateTime.MinValue)
    {}

    public VersionInfo(int majorVersion, int minorVersion, int revision,
                      DateTime createTime)
    {
      MajorVersion = majorVersion;
      MinorVersion = minorVersion;
      Revision     = revision;
      CreateTime   = createTime;
    }

    /// <summary>
    /// The setter rejects negatives with a message built from the VersionNegative resource, given
    /// the value and the property name; zero is allowed, and the other two parts follow the same
    /// rule.
    /// </summary>
    public int MajorVersion
    {
      get 
      { 
        return _majorVersion; 
      }

      set 
      {
        if (value < 0)
        {
          throw new ArgumentOutOfRangeException(
          "MajorVersion", 
             value, 
             string.Format(Properties.Resources.VersionNegative, value, "MajorVersion"));
        }
        _majorVersion = value; 
      }
    }

    public int MinorVersion 
    {
      get 
      { 
        return _minorVersion; 
      }

      set 
      { 
        if (value < 0)
        {
          throw new ArgumentOutOfRangeException(
          "MinorVersion", 
            value, 
            string.Format(Properties.Resources.VersionNegative, value, "MinorVersion"));
        }
        _minorVersion = value; 
      }
    }

    public int Revision
    {
      get 
      { 
        return _revision; 
      }

      set 
      {
        if (value < 0)
        {
          throw new ArgumentOutOfRangeException(
          "Revision", 
            value, 
            string.Format(Properties.Resources.VersionNegative, value, "Revision"));
        }
        _revision = value; 
      }
    }

    private const string VERSION_FORMAT = "" + "{0}." + "{1}." + "{2}";

    /// <summary>
    /// Built from the current property values on each read: 2, 10 and 5 give "2.10.5"; ToString
    /// returns the same text.
    /// </summary>
    public string Version
    {
      get 
      { 
        return string.Format(VERSION_FORMAT, MajorVersion, MinorVersion, Revision); 
      }
    }

    private DateTime _createTime;

    public DateTime CreateTime
    {
      set 
      { 
        _createTime = value; 
      }
      
      get 
      { 
        return _createTime; 
      }
    }

    private int _majorVersion;
    private int _minorVersion;
    private int _revision;
  
    public override string ToString()
    {
      return Version;
    }
}
}
