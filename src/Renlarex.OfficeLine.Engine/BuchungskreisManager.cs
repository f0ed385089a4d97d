using System;
using System.Collections.Generic;
using System.Globalization;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Devices;
using Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.MultiUser.OfficeLine;

namespace Renlarex.OfficeLine.Engine
{
  /// <summary>
  /// Provides access to the OfficeLine Buchungskreis (fiscal positions) management.
  /// </summary>
  public class BuchungskreisManager : IStatusBoundObject
  {
    private readonly MainDevice _device;
    private readonly IMultiUserContext _multiUserContext;
    private bool _loaded = false;
    private readonly List<short> _buchungskreiseFuehrend;
    private readonly List<short> _buchungskreiseNichtFuehrend;
    private GruppenSet _buchungskreise;
    private string _notificationKey;

    /// <summary>
    /// Initializes a new instance of the <see cref="BuchungskreisManager"/> class.
    /// </summary>
    /// <param name="device">OfficeLine database device.</param>
    /// <param name="multiUserContext">multiUserContext reference.</param>
    public BuchungskreisManager(MainDevice device, IMultiUserContext multiUserContext)
    {
      _device = device;
      _multiUserContext = multiUserContext;
      _buchungskreiseNichtFuehrend = new List<short>();
      _buchungskreiseFuehrend = new List<short>();
      // Subscribing in the constructor lets the first load already check for change notices from
      // other users.
      SetNotification();
    }

    /// <summary>
    /// Resets the specified <see cref="IStatusBoundObject"/> object's state.
    /// </summary>
    /// <param name="statusBinding">Bitmask specifying binding type.</param>
    public void Reset(StatusBinding statusBinding)
    {
      // Each flag is tested on its own, so a mask with both bits clears the cache and renews the
      // subscription.
      if ((statusBinding & StatusBinding.Data) == StatusBinding.Data)
        InternalReset();
      if ((statusBinding & StatusBinding.MultiUser) == StatusBinding.MultiUser)
        SetNotification();
    }

    /// <summary>
    /// Loads the mandate fiscal positions.
    /// </summary>
    public void Load() { InternalLoad(); }

    // Cache invalidation
    private void SetNotification()
    {
      _notificationKey = NotificationHandler.Current.Subscribe(_multiUserContext, "Buchungskreise");
    }

    private void InternalReset()
    {
      _buchungskreiseNichtFuehrend.Clear();
      _buchungskreiseFuehrend.Clear();
      // Clearing the flag makes the next access reload from the database.
      _loaded = false;
    }

    private void InternalLoad()
    {
      // Check cache invalidation
      NotificationHandler.Current.Query(_notificationKey, InternalReset);

      // Runs after the notice check, because that check may have just cleared the cache and this
      // flag.
      if (_loaded)
        return;

      QueryParameterList queryParameterList = new QueryParameterList();
      // Groups of type 10000 are the accounting divisions; ordering by Gruppe keeps both lists
      // sorted by number.
      queryParameterList.AddClauseParameter("Typ", 10000);
      queryParameterList.AddOrderByParameter("Gruppe");
      _buchungskreise = _device.Entities.Gruppen.GetList(queryParameterList);
      foreach (GruppenItem gruppenItem in _buchungskreise)
      {
        // A Tag of 0 marks a non-leading division, any other number a leading one; a Tag outside
        // the short range throws.
        if (Convert.ToInt16(gruppenItem.Tag, CultureInfo.InvariantCulture) == 0)
          _buchungskreiseNichtFuehrend.Add(Convert.ToInt16(gruppenItem.Gruppe, CultureInfo.InvariantCulture));
        else
          _buchungskreiseFuehrend.Add(Convert.ToInt16(gruppenItem.Gruppe, CultureInfo.InvariantCulture));
      }
      _loaded = true;
    }

    /// <summary>
    /// Determines whether the specified fiscal position is a leading one.
    /// </summary>
    /// <param name="buchungskreis">Fiscal position to test.</param>
    /// <returns><c>true</c>, if the fiscal position is a leading one; otherwise, <c>false</c>.</returns>
    public bool IsBuchungskreisFuehrend(short buchungskreis)
    {
      InternalLoad();
      return _buchungskreiseFuehrend.Contains(buchungskreis);
    }

    /// <summary>
    /// Gets the number of currently defined fiscal positions.
    /// </summary>
    public int Count
    {
      get
      {
        InternalLoad();
        // Counts all loaded groups, leading and non-leading together.
        return _buchungskreise.Count;
      }
    }

    /// <summary>
    /// Gets the fiscal positions that are not identified as leading one, as <see cref="T:List{short}"/> .
    /// </summary>
    public System.Collections.ObjectModel.ReadOnlyCollection<short> GetListBuchungskreiseNichtFuehrend()
    {
      InternalLoad();
      // The read-only wrapper is a view over the cached list, so it empties when the cache is
      // reset.
      return new System.Collections.ObjectModel.ReadOnlyCollection<short>(_buchungskreiseNichtFuehrend);
    }

    /// <summary>
    /// Gets the string of fiscal positions that are not identified as leading one.
    /// </summary>
    /// <returns>String with fiscal positions, which are not identified as leading fiscal position.</returns>
    public string GetBuchungskreiseNichtFuehrend()
    {
      InternalLoad();
      // Example: non-leading divisions 2 and 5 give "2;5"; an empty list gives an empty string.
      return String.Join(";", _buchungskreiseNichtFuehrend.ConvertAll<string>(Convert.ToString).ToArray());
    }

    /// <summary>
    /// Gets the fiscal positions identified as leading ones, as <see cref="List{short}"/> .
    /// </summary>
    public System.Collections.ObjectModel.ReadOnlyCollection<short> GetListBuchungskreiseFuehrend()
    {
      InternalLoad();
      return new System.Collections.ObjectModel.ReadOnlyCollection<short>(_buchungskreiseFuehrend);
    }

    /// <summary>
    /// Gets the string of fiscal positions identified as leading ones.
    /// </summary>
    /// <returns>String with fiscal positions, which are identified as leading fiscal position.</returns>
    public string GetBuchungskreiseFuehrend()
    {
      InternalLoad();
      return String.Join(";", _buchungskreiseFuehrend.ConvertAll<string>(Convert.ToString).ToArray());
    }
  }
}
