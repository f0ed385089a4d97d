/*
 * Creates, reads, deletes and lists IntrastatGrundlagenItem records keyed by mandant and iD. Each
 * call is forwarded, with this.Adapter, to a static member of IntrastatGrundlagenItem or
 * IntrastatGrundlagenSet.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class IntrastatGrundlagenFactory : EntityFactory<IntrastatGrundlagenItem, IntrastatGrundlagenSet> 
  {
    public IntrastatGrundlagenFactory(IEntityAdapter adapter) 
      : base(adapter)
    {
    }

    
    /// <summary>
    /// mandant and iD are both short, so Create(2, 1) and Create(1, 2) both compile but name
    /// different records. The order must be mandant, then iD.
    /// </summary>
    public IntrastatGrundlagenItem Create(short mandant, short iD) 
    {
      return IntrastatGrundlagenItem.Create(this.Adapter, mandant, iD);
    }

    public IntrastatGrundlagenItem GetItem(short mandant, short iD)
    {
      return IntrastatGrundlagenItem.Fetch(this.Adapter, mandant, iD, false);
    }

    public IntrastatGrundlagenItem GetItem(short mandant, short iD, bool uncommittedSnapshot)
    {
      return IntrastatGrundlagenItem.Fetch(this.Adapter, mandant, iD, uncommittedSnapshot);
    }

    public bool Delete(short mandant, short iD)
    {
      return IntrastatGrundlagenItem.Delete(this.Adapter, mandant, iD);
    }
        
    /// <summary>
    /// Lists by mandant only, with uncommittedSnapshot set to false.
    /// </summary>
    public IntrastatGrundlagenSet GetList(short mandant)
    {
      return IntrastatGrundlagenSet.Fetch(this.Adapter, mandant, false);
    }

    public IntrastatGrundlagenSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return IntrastatGrundlagenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
    }


  }
}
