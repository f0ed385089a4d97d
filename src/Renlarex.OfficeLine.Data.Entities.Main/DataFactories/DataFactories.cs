/*
 * Gives each of a family of entity types a factory that turns key values into calls on the static
 * Create, Fetch and Delete members of the item type, and on the static Fetch of the matching set
 * type. The adapter is passed as the first argument to every call. No factory holds state beyond
 * the adapter kept by its EntityFactory base, so each call goes straight through and its result
 * comes back unchanged. Overloads without an uncommittedSnapshot argument pass false, so the
 * explicit overloads are the only way to request true. Key parameters differ between classes in
 * count, type and order, and many are adjacent values of one type that still compile if swapped.
 */
using System;

// ReSharper disable InconsistentNaming
// ReSharper disable RedundantNameQualifier

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    
    /// <summary>
    /// Gives access to TempPpsPrintFfMatChargen items addressed by connID and id, in that order.
    /// The six other factories here whose key is the same two ints (Lager, MatPos, SerienNr,
    /// TextPos, ProjektMain, ProjektPos) follow exactly this shape.
    /// </summary>
    public class TempPpsPrintFfMatChargenFactory : EntityFactory<TempPpsPrintFfMatChargenItem, TempPpsPrintFfMatChargenSet>
    {
        /// <summary>
        /// The constructor only forwards the adapter to EntityFactory. The methods below read it
        /// back through the inherited Adapter member, so one factory instance uses the same adapter
        /// for every call it makes.
        /// </summary>
        public TempPpsPrintFfMatChargenFactory(Renlarex.OfficeLine.Data.IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Hands both key values to the item type's static Create and returns what that produces.
        /// The factory does not look for an existing item with the same key first, so handling of a
        /// duplicate (connID, id) is left entirely to the item type.
        /// </summary>
        public TempPpsPrintFfMatChargenItem Create(int connID, int id)
        {
            return TempPpsPrintFfMatChargenItem.Create(Adapter, connID, id);
        }

        /// <summary>
        /// Convenience overload that fixes uncommittedSnapshot to false. Apart from that flag it
        /// matches the three-argument overload below, which passes the caller's value through
        /// unchanged.
        /// </summary>
        public TempPpsPrintFfMatChargenItem GetItem(int connID, int id)
        {
            return TempPpsPrintFfMatChargenItem.Fetch(Adapter, connID, id, false);
        }

        public TempPpsPrintFfMatChargenItem GetItem(int connID, int id, bool uncommittedSnapshot)
        {
            return TempPpsPrintFfMatChargenItem.Fetch(Adapter, connID, id, uncommittedSnapshot);
        }

        /// <summary>
        /// Returns the item type's bool result as it is. The factory neither fetches the item
        /// beforehand nor raises anything when the result is false, so a caller that cares about a
        /// missing item must check the return value.
        /// </summary>
        public bool Delete(int connID, int id)
        {
            return TempPpsPrintFfMatChargenItem.Delete(Adapter, connID, id);
        }

        /// <summary>
        /// Takes no key or mandant, so the set's Fetch receives only the adapter and false. Any
        /// narrowing of the list is up to the set type, not this factory.
        /// </summary>
        public TempPpsPrintFfMatChargenSet GetList()
        {
            return TempPpsPrintFfMatChargenSet.Fetch(Adapter, false);
        }

        public TempPpsPrintFfMatChargenSet GetList(bool uncommittedSnapshot)
        {
            return TempPpsPrintFfMatChargenSet.Fetch(Adapter, uncommittedSnapshot);
        }
    }


    /// <summary>
    /// Same (connID, id) key and the same six methods as the Chargen factory, but every call
    /// targets the TempPpsPrintFfMatLager item and set types instead.
    /// </summary>
    public class TempPpsPrintFfMatLagerFactory : EntityFactory<TempPpsPrintFfMatLagerItem, TempPpsPrintFfMatLagerSet>
    {
        public TempPpsPrintFfMatLagerFactory(Renlarex.OfficeLine.Data.IEntityAdapter adapter) : base(adapter)
        {
        }

        public TempPpsPrintFfMatLagerItem Create(int connID, int id)
        {
            return TempPpsPrintFfMatLagerItem.Create(Adapter, connID, id);
        }

        public TempPpsPrintFfMatLagerItem GetItem(int connID, int id)
        {
            return TempPpsPrintFfMatLagerItem.Fetch(Adapter, connID, id, false);
        }

        /// <summary>
        /// Passes the caller's snapshot flag straight through. GetItem(connID, id) above is exactly
        /// this call with false.
        /// </summary>
        public TempPpsPrintFfMatLagerItem GetItem(int connID, int id, bool uncommittedSnapshot)
        {
            return TempPpsPrintFfMatLagerItem.Fetch(Adapter, connID, id, uncommittedSnapshot);
        }

        public bool Delete(int connID, int id)
        {
            return TempPpsPrintFfMatLagerItem.Delete(Adapter, connID, id);
        }

        public TempPpsPrintFfMatLagerSet GetList()
        {
            return TempPpsPrintFfMatLagerSet.Fetch(Adapter, false);
        }

        public TempPpsPrintFfMatLagerSet GetList(bool uncommittedSnapshot)
        {
            return TempPpsPrintFfMatLagerSet.Fetch(Adapter, uncommittedSnapshot);
        }
    }


    /// <summary>
    /// Covers TempPpsPrintFfMatPos items with the two-int key. Because connID and id are both int,
    /// a call site that swaps them compiles without complaint, so argument order has to be checked
    /// by eye.
    /// </summary>
    public class TempPpsPrintFfMatPosFactory : EntityFactory<TempPpsPrintFfMatPosItem, TempPpsPrintFfMatPosSet>
    {
        public TempPpsPrintFfMatPosFactory(Renlarex.OfficeLine.Data.IEntityAdapter adapter) : base(adapter)
        {
        }

        public TempPpsPrintFfMatPosItem Create(int connID, int id)
        {
            return TempPpsPrintFfMatPosItem.Create(Adapter, connID, id);
        }

        public TempPpsPrintFfMatPosItem GetItem(int connID, int id)
        {
            return TempPpsPrintFfMatPosItem.Fetch(Adapter, connID, id, false);
        }

        public TempPpsPrintFfMatPosItem GetItem(int connID, int id, bool uncommittedSnapshot)
        {
            return TempPpsPrintFfMatPosItem.Fetch(Adapter, connID, id, uncommittedSnapshot);
        }

        public bool Delete(int connID, int id)
        {
            return TempPpsPrintFfMatPosItem.Delete(Adapter, connID, id);
        }

        public TempPpsPrintFfMatPosSet GetList()
        {
            return TempPpsPrintFfMatPosSet.Fetch(Adapter, false);
        }

        /// <summary>
        /// Of the two list overloads in this class, only this one can hand true to the set's Fetch.
        /// </summary>
        public TempPpsPrintFfMatPosSet GetList(bool uncommittedSnapshot)
        {
            return TempPpsPrintFfMatPosSet.Fetch(Adapter, uncommittedSnapshot);
        }
    }


    /// <summary>
    /// Same delegation pattern for TempPpsPrintFfMatSerienNr. Its list overloads take no mandant,
    /// unlike the Rueckmeldungen, Ressourcen, StlImport and PreisRabatt factories further down.
    /// </summary>
    public class TempPpsPrintFfMatSerienNrFactory : EntityFactory<TempPpsPrintFfMatSerienNrItem, TempPpsPrintFfMatSerienNrSet>
    {
        public TempPpsPrintFfMatSerienNrFactory(Renlarex.OfficeLine.Data.IEntityAdapter adapter) : base(adapter)
        {
        }

        public TempPpsPrintFfMatSerienNrItem Create(int connID, int id)
        {
            return TempPpsPrintFfMatSerienNrItem.Create(Adapter, connID, id);
        }

        public TempPpsPrintFfMatSerienNrItem GetItem(int connID, int id)
        {
            return TempPpsPrintFfMatSerienNrItem.Fetch(Adapter, connID, id, false);
        }

        public TempPpsPrintFfMatSerienNrItem GetItem(int connID, int id, bool uncommittedSnapshot)
        {
            return TempPpsPrintFfMatSerienNrItem.Fetch(Adapter, connID, id, uncommittedSnapshot);
        }

        public bool Delete(int connID, int id)
        {
            // The bool from the item type is the only signal of the outcome. This factory adds no
            // logging or exception of its own.
            return TempPpsPrintFfMatSerienNrItem.Delete(Adapter, connID, id);
        }

        public TempPpsPrintFfMatSerienNrSet GetList()
        {
            return TempPpsPrintFfMatSerienNrSet.Fetch(Adapter, false);
        }

        public TempPpsPrintFfMatSerienNrSet GetList(bool uncommittedSnapshot)
        {
            return TempPpsPrintFfMatSerienNrSet.Fetch(Adapter, uncommittedSnapshot);
        }
    }


    /// <summary>
    /// TempPpsPrintFfTextPos variant of the (connID, id) pattern. Its signatures match the other
    /// four PrintFfMat factories exactly; only the item and set types differ.
    /// </summary>
    public class TempPpsPrintFfTextPosFactory : EntityFactory<TempPpsPrintFfTextPosItem, TempPpsPrintFfTextPosSet>
    {
        public TempPpsPrintFfTextPosFactory(Renlarex.OfficeLine.Data.IEntityAdapter adapter) : base(adapter)
        {
        }

        public TempPpsPrintFfTextPosItem Create(int connID, int id)
        {
            return TempPpsPrintFfTextPosItem.Create(Adapter, connID, id);
        }

        public TempPpsPrintFfTextPosItem GetItem(int connID, int id)
        {
            return TempPpsPrintFfTextPosItem.Fetch(Adapter, connID, id, false);
        }

        public TempPpsPrintFfTextPosItem GetItem(int connID, int id, bool uncommittedSnapshot)
        {
            return TempPpsPrintFfTextPosItem.Fetch(Adapter, connID, id, uncommittedSnapshot);
        }

        public bool Delete(int connID, int id)
        {
            return TempPpsPrintFfTextPosItem.Delete(Adapter, connID, id);
        }

        public TempPpsPrintFfTextPosSet GetList()
        {
            return TempPpsPrintFfTextPosSet.Fetch(Adapter, false);
        }

        /// <summary>
        /// Passes the flag on together with the adapter only. As with the other PrintFf factories,
        /// the list takes no key or mandant filter here.
        /// </summary>
        public TempPpsPrintFfTextPosSet GetList(bool uncommittedSnapshot)
        {
            return TempPpsPrintFfTextPosSet.Fetch(Adapter, uncommittedSnapshot);
        }
    }


    /// <summary>
    /// Keys TempPpsPrintProjektKopf items by connID alone. Create, GetItem and Delete take no id,
    /// so through this factory one connID value can address only one item.
    /// </summary>
    public class TempPpsPrintProjektKopfFactory : EntityFactory<TempPpsPrintProjektKopfItem, TempPpsPrintProjektKopfSet>
    {
        public TempPpsPrintProjektKopfFactory(Renlarex.OfficeLine.Data.IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Only connID reaches the item type's Create, with no separate id. GetItem and Delete
        /// below look the item up again with that same single value.
        /// </summary>
        public TempPpsPrintProjektKopfItem Create(int connID)
        {
            return TempPpsPrintProjektKopfItem.Create(Adapter, connID);
        }

        public TempPpsPrintProjektKopfItem GetItem(int connID)
        {
            return TempPpsPrintProjektKopfItem.Fetch(Adapter, connID, false);
        }

        public TempPpsPrintProjektKopfItem GetItem(int connID, bool uncommittedSnapshot)
        {
            return TempPpsPrintProjektKopfItem.Fetch(Adapter, connID, uncommittedSnapshot);
        }

        /// <summary>
        /// Deletes by connID only, matching the single-value key used by Create and GetItem in this
        /// class.
        /// </summary>
        public bool Delete(int connID)
        {
            return TempPpsPrintProjektKopfItem.Delete(Adapter, connID);
        }

        public TempPpsPrintProjektKopfSet GetList()
        {
            return TempPpsPrintProjektKopfSet.Fetch(Adapter, false);
        }

        public TempPpsPrintProjektKopfSet GetList(bool uncommittedSnapshot)
        {
            return TempPpsPrintProjektKopfSet.Fetch(Adapter, uncommittedSnapshot);
        }
    }


    /// <summary>
    /// Returns to the (connID, id) key for TempPpsPrintProjektMain items. Compared with the Kopf
    /// factory above, every call carries an extra id after connID.
    /// </summary>
    public class TempPpsPrintProjektMainFactory : EntityFactory<TempPpsPrintProjektMainItem, TempPpsPrintProjektMainSet>
    {
        public TempPpsPrintProjektMainFactory(Renlarex.OfficeLine.Data.IEntityAdapter adapter) : base(adapter)
        {
        }

        public TempPpsPrintProjektMainItem Create(int connID, int id)
        {
            return TempPpsPrintProjektMainItem.Create(Adapter, connID, id);
        }

        public TempPpsPrintProjektMainItem GetItem(int connID, int id)
        {
            return TempPpsPrintProjektMainItem.Fetch(Adapter, connID, id, false);
        }

        public TempPpsPrintProjektMainItem GetItem(int connID, int id, bool uncommittedSnapshot)
        {
            return TempPpsPrintProjektMainItem.Fetch(Adapter, connID, id, uncommittedSnapshot);
        }

        public bool Delete(int connID, int id)
        {
            return TempPpsPrintProjektMainItem.Delete(Adapter, connID, id);
        }

        public TempPpsPrintProjektMainSet GetList()
        {
            return TempPpsPrintProjektMainSet.Fetch(Adapter, false);
        }

        public TempPpsPrintProjektMainSet GetList(bool uncommittedSnapshot)
        {
            return TempPpsPrintProjektMainSet.Fetch(Adapter, uncommittedSnapshot);
        }
    }


    /// <summary>
    /// TempPpsPrintProjektPos factory with the two-int (connID, id) key. It forwards each call
    /// unchanged, exactly like the ProjektMain factory.
    /// </summary>
    public class TempPpsPrintProjektPosFactory : EntityFactory<TempPpsPrintProjektPosItem, TempPpsPrintProjektPosSet>
    {
        public TempPpsPrintProjektPosFactory(Renlarex.OfficeLine.Data.IEntityAdapter adapter) : base(adapter)
        {
        }

        public TempPpsPrintProjektPosItem Create(int connID, int id)
        {
            return TempPpsPrintProjektPosItem.Create(Adapter, connID, id);
        }

        public TempPpsPrintProjektPosItem GetItem(int connID, int id)
        {
            return TempPpsPrintProjektPosItem.Fetch(Adapter, connID, id, false);
        }

        public TempPpsPrintProjektPosItem GetItem(int connID, int id, bool uncommittedSnapshot)
        {
            return TempPpsPrintProjektPosItem.Fetch(Adapter, connID, id, uncommittedSnapshot);
        }

        /// <summary>
        /// Forwards both key values to the item type's Delete and returns its bool unchanged.
        /// </summary>
        public bool Delete(int connID, int id)
        {
            return TempPpsPrintProjektPosItem.Delete(Adapter, connID, id);
        }

        public TempPpsPrintProjektPosSet GetList()
        {
            return TempPpsPrintProjektPosSet.Fetch(Adapter, false);
        }

        public TempPpsPrintProjektPosSet GetList(bool uncommittedSnapshot)
        {
            return TempPpsPrintProjektPosSet.Fetch(Adapter, uncommittedSnapshot);
        }
    }


    /// <summary>
    /// Keys TempPpsProjektRueckmeldungen items by seven values. It is the only factory here with a
    /// string in its key and the only one with three adjacent int key parts.
    /// </summary>
    public class TempPpsProjektRueckmeldungenFactory : EntityFactory<TempPpsProjektRueckmeldungenItem, TempPpsProjektRueckmeldungenSet>
    {
        public TempPpsProjektRueckmeldungenFactory(Renlarex.OfficeLine.Data.IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Order is connId, mandant, hauptBelId, belId, belPosId, typ, ressourcenummer. The three
        /// ints in the middle can be swapped without a compile error. ressourcenummer, including
        /// null or an empty string, is passed on unchanged, since the factory does no checking.
        /// </summary>
        public TempPpsProjektRueckmeldungenItem Create(int connId, short mandant, int hauptBelId, int belId, int belPosId, short typ, string ressourcenummer)
        {
            return TempPpsProjektRueckmeldungenItem.Create(Adapter, connId, mandant, hauptBelId, belId, belPosId, typ, ressourcenummer);
        }

        public TempPpsProjektRueckmeldungenItem GetItem(int connId, short mandant, int hauptBelId, int belId, int belPosId, short typ, string ressourcenummer)
        {
            // Uses the same seven key values in the same order as Create, with false appended as
            // the snapshot flag.
            return TempPpsProjektRueckmeldungenItem.Fetch(Adapter, connId, mandant, hauptBelId, belId, belPosId, typ, ressourcenummer, false);
        }

        public TempPpsProjektRueckmeldungenItem GetItem(int connId, short mandant, int hauptBelId, int belId, int belPosId, short typ, string ressourcenummer, bool uncommittedSnapshot)
        {
            return TempPpsProjektRueckmeldungenItem.Fetch(Adapter, connId, mandant, hauptBelId, belId, belPosId, typ, ressourcenummer, uncommittedSnapshot);
        }

        public bool Delete(int connId, short mandant, int hauptBelId, int belId, int belPosId, short typ, string ressourcenummer)
        {
            return TempPpsProjektRueckmeldungenItem.Delete(Adapter, connId, mandant, hauptBelId, belId, belPosId, typ, ressourcenummer);
        }

        /// <summary>
        /// The list is requested by mandant only. None of the other six key parts reach the set's
        /// Fetch, so the result is not narrowed to one connId by this factory.
        /// </summary>
        public TempPpsProjektRueckmeldungenSet GetList(short mandant)
        {
            return TempPpsProjektRueckmeldungenSet.Fetch(Adapter, mandant, false);
        }

        public TempPpsProjektRueckmeldungenSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return TempPpsProjektRueckmeldungenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }
    }


    /// <summary>
    /// Keys TempPpsRessourcenAGPositionen items by connId, belAGPosID, mandant and posID. Here
    /// mandant sits third, whereas the Ressourcenkopf and Ressourcenpositionen factories put it
    /// second.
    /// </summary>
    public class TempPpsRessourcenAGPositionenFactory : EntityFactory<TempPpsRessourcenAGPositionenItem, TempPpsRessourcenAGPositionenSet>
    {
        public TempPpsRessourcenAGPositionenFactory(Renlarex.OfficeLine.Data.IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// The four key values go to the item type's Create in the order received. Because
        /// belAGPosID and posID are both int, passing them swapped would still compile.
        /// </summary>
        public TempPpsRessourcenAGPositionenItem Create(int connId, int belAGPosID, short mandant, int posID)
        {
            return TempPpsRessourcenAGPositionenItem.Create(Adapter, connId, belAGPosID, mandant, posID);
        }

        public TempPpsRessourcenAGPositionenItem GetItem(int connId, int belAGPosID, short mandant, int posID)
        {
            return TempPpsRessourcenAGPositionenItem.Fetch(Adapter, connId, belAGPosID, mandant, posID, false);
        }

        public TempPpsRessourcenAGPositionenItem GetItem(int connId, int belAGPosID, short mandant, int posID, bool uncommittedSnapshot)
        {
            return TempPpsRessourcenAGPositionenItem.Fetch(Adapter, connId, belAGPosID, mandant, posID, uncommittedSnapshot);
        }

        public bool Delete(int connId, int belAGPosID, short mandant, int posID)
        {
            return TempPpsRessourcenAGPositionenItem.Delete(Adapter, connId, belAGPosID, mandant, posID);
        }

        /// <summary>
        /// Only mandant is forwarded to the set type. The factory adds no filter on connId,
        /// belAGPosID or posID.
        /// </summary>
        public TempPpsRessourcenAGPositionenSet GetList(short mandant)
        {
            return TempPpsRessourcenAGPositionenSet.Fetch(Adapter, mandant, false);
        }

        public TempPpsRessourcenAGPositionenSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return TempPpsRessourcenAGPositionenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }
    }


    /// <summary>
    /// Keys TempPpsRessourcenkopf items by connID, mandant, typ and iD. mandant and typ are both
    /// short, so exchanging them at a call site compiles silently.
    /// </summary>
    public class TempPpsRessourcenkopfFactory : EntityFactory<TempPpsRessourcenkopfItem, TempPpsRessourcenkopfSet>
    {
        public TempPpsRessourcenkopfFactory(Renlarex.OfficeLine.Data.IEntityAdapter adapter) : base(adapter)
        {
        }

        public TempPpsRessourcenkopfItem Create(int connID, short mandant, short typ, int iD)
        {
            return TempPpsRessourcenkopfItem.Create(Adapter, connID, mandant, typ, iD);
        }

        /// <summary>
        /// Convenience lookup with the snapshot flag fixed to false. The key values are forwarded
        /// in the same order Create takes them.
        /// </summary>
        public TempPpsRessourcenkopfItem GetItem(int connID, short mandant, short typ, int iD)
        {
            return TempPpsRessourcenkopfItem.Fetch(Adapter, connID, mandant, typ, iD, false);
        }

        public TempPpsRessourcenkopfItem GetItem(int connID, short mandant, short typ, int iD, bool uncommittedSnapshot)
        {
            return TempPpsRessourcenkopfItem.Fetch(Adapter, connID, mandant, typ, iD, uncommittedSnapshot);
        }

        public bool Delete(int connID, short mandant, short typ, int iD)
        {
            return TempPpsRessourcenkopfItem.Delete(Adapter, connID, mandant, typ, iD);
        }

        /// <summary>
        /// Fetches the set for one mandant with a false snapshot flag. The overload below differs
        /// only in letting the caller choose the flag.
        /// </summary>
        public TempPpsRessourcenkopfSet GetList(short mandant)
        {
            return TempPpsRessourcenkopfSet.Fetch(Adapter, mandant, false);
        }

        public TempPpsRessourcenkopfSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return TempPpsRessourcenkopfSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }
    }


    /// <summary>
    /// Extends the Ressourcenkopf key with a trailing posID. The first four values (connID,
    /// mandant, typ, iD) keep the same order and types, so a Kopf key plus a position number
    /// addresses one TempPpsRessourcenpositionen item.
    /// </summary>
    public class TempPpsRessourcenpositionenFactory : EntityFactory<TempPpsRessourcenpositionenItem, TempPpsRessourcenpositionenSet>
    {
        public TempPpsRessourcenpositionenFactory(Renlarex.OfficeLine.Data.IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Forwards all five key values unchanged. iD and posID are both int, so their relative
        /// order matters even though the compiler will not catch a swap.
        /// </summary>
        public TempPpsRessourcenpositionenItem Create(int connID, short mandant, short typ, int iD, int posID)
        {
            return TempPpsRessourcenpositionenItem.Create(Adapter, connID, mandant, typ, iD, posID);
        }

        public TempPpsRessourcenpositionenItem GetItem(int connID, short mandant, short typ, int iD, int posID)
        {
            return TempPpsRessourcenpositionenItem.Fetch(Adapter, connID, mandant, typ, iD, posID, false);
        }

        public TempPpsRessourcenpositionenItem GetItem(int connID, short mandant, short typ, int iD, int posID, bool uncommittedSnapshot)
        {
            return TempPpsRessourcenpositionenItem.Fetch(Adapter, connID, mandant, typ, iD, posID, uncommittedSnapshot);
        }

        public bool Delete(int connID, short mandant, short typ, int iD, int posID)
        {
            return TempPpsRessourcenpositionenItem.Delete(Adapter, connID, mandant, typ, iD, posID);
        }

        /// <summary>
        /// Lists TempPpsRessourcenpositionen items by mandant only. It is not narrowed to one
        /// Ressourcenkopf key through this factory.
        /// </summary>
        public TempPpsRessourcenpositionenSet GetList(short mandant)
        {
            return TempPpsRessourcenpositionenSet.Fetch(Adapter, mandant, false);
        }

        public TempPpsRessourcenpositionenSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return TempPpsRessourcenpositionenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }
    }


    /// <summary>
    /// Keys TempPpsSaegeliste items by connId and the pair belPosIdMA, belPosIdAG. The list
    /// overloads take no mandant.
    /// </summary>
    public class TempPpsSaegelisteFactory : EntityFactory<TempPpsSaegelisteItem, TempPpsSaegelisteSet>
    {
        public TempPpsSaegelisteFactory(Renlarex.OfficeLine.Data.IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// belPosIdMA comes before belPosIdAG in Create, GetItem and Delete alike. Swapping the two
        /// ints compiles and passes the values on in the wrong positions.
        /// </summary>
        public TempPpsSaegelisteItem Create(int connId, int belPosIdMA, int belPosIdAG)
        {
            return TempPpsSaegelisteItem.Create(Adapter, connId, belPosIdMA, belPosIdAG);
        }

        public TempPpsSaegelisteItem GetItem(int connId, int belPosIdMA, int belPosIdAG)
        {
            return TempPpsSaegelisteItem.Fetch(Adapter, connId, belPosIdMA, belPosIdAG, false);
        }

        public TempPpsSaegelisteItem GetItem(int connId, int belPosIdMA, int belPosIdAG, bool uncommittedSnapshot)
        {
            return TempPpsSaegelisteItem.Fetch(Adapter, connId, belPosIdMA, belPosIdAG, uncommittedSnapshot);
        }

        public bool Delete(int connId, int belPosIdMA, int belPosIdAG)
        {
            return TempPpsSaegelisteItem.Delete(Adapter, connId, belPosIdMA, belPosIdAG);
        }

        /// <summary>
        /// Forwards only the adapter and false. The factory adds no filter on connId or either
        /// position id.
        /// </summary>
        public TempPpsSaegelisteSet GetList()
        {
            return TempPpsSaegelisteSet.Fetch(Adapter, false);
        }

        public TempPpsSaegelisteSet GetList(bool uncommittedSnapshot)
        {
            return TempPpsSaegelisteSet.Fetch(Adapter, uncommittedSnapshot);
        }
    }


    /// <summary>
    /// TempPpsStlImportFaAbgleich items are keyed with iD first and connId second. That reverses
    /// the connID-first order of most factories here, so a call copied from another factory can
    /// compile and still pass the values in the wrong order.
    /// </summary>
    public class TempPpsStlImportFaAbgleichFactory : EntityFactory<TempPpsStlImportFaAbgleichItem, TempPpsStlImportFaAbgleichSet>
    {
        public TempPpsStlImportFaAbgleichFactory(Renlarex.OfficeLine.Data.IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Passes iD then connId to the item type's Create in exactly the order received.
        /// </summary>
        public TempPpsStlImportFaAbgleichItem Create(int iD, int connId)
        {
            return TempPpsStlImportFaAbgleichItem.Create(Adapter, iD, connId);
        }

        public TempPpsStlImportFaAbgleichItem GetItem(int iD, int connId)
        {
            return TempPpsStlImportFaAbgleichItem.Fetch(Adapter, iD, connId, false);
        }

        public TempPpsStlImportFaAbgleichItem GetItem(int iD, int connId, bool uncommittedSnapshot)
        {
            return TempPpsStlImportFaAbgleichItem.Fetch(Adapter, iD, connId, uncommittedSnapshot);
        }

        public bool Delete(int iD, int connId)
        {
            return TempPpsStlImportFaAbgleichItem.Delete(Adapter, iD, connId);
        }

        /// <summary>
        /// The list is fetched by mandant even though mandant is not part of this item type's key.
        /// Listing and single-item access therefore use different selectors.
        /// </summary>
        public TempPpsStlImportFaAbgleichSet GetList(short mandant)
        {
            return TempPpsStlImportFaAbgleichSet.Fetch(Adapter, mandant, false);
        }

        public TempPpsStlImportFaAbgleichSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return TempPpsStlImportFaAbgleichSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }
    }


    /// <summary>
    /// Pos counterpart of the StlImportFaAbgleich factory. It keeps that factory's iD, connId order
    /// and appends iDPos, so one header key plus iDPos addresses one position item.
    /// </summary>
    public class TempPpsStlImportFaAbgleichPosFactory : EntityFactory<TempPpsStlImportFaAbgleichPosItem, TempPpsStlImportFaAbgleichPosSet>
    {
        public TempPpsStlImportFaAbgleichPosFactory(Renlarex.OfficeLine.Data.IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// All three key parts are int. Keeping the iD, connId, iDPos order consistent with the
        /// header factory avoids mixing up values that would compile in any order.
        /// </summary>
        public TempPpsStlImportFaAbgleichPosItem Create(int iD, int connId, int iDPos)
        {
            return TempPpsStlImportFaAbgleichPosItem.Create(Adapter, iD, connId, iDPos);
        }

        public TempPpsStlImportFaAbgleichPosItem GetItem(int iD, int connId, int iDPos)
        {
            return TempPpsStlImportFaAbgleichPosItem.Fetch(Adapter, iD, connId, iDPos, false);
        }

        public TempPpsStlImportFaAbgleichPosItem GetItem(int iD, int connId, int iDPos, bool uncommittedSnapshot)
        {
            return TempPpsStlImportFaAbgleichPosItem.Fetch(Adapter, iD, connId, iDPos, uncommittedSnapshot);
        }

        public bool Delete(int iD, int connId, int iDPos)
        {
            return TempPpsStlImportFaAbgleichPosItem.Delete(Adapter, iD, connId, iDPos);
        }

        /// <summary>
        /// As with the header factory, the list is fetched by mandant, which is not among the
        /// item's key parameters.
        /// </summary>
        public TempPpsStlImportFaAbgleichPosSet GetList(short mandant)
        {
            return TempPpsStlImportFaAbgleichPosSet.Fetch(Adapter, mandant, false);
        }

        public TempPpsStlImportFaAbgleichPosSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return TempPpsStlImportFaAbgleichPosSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }
    }


    /// <summary>
    /// TempPreisRabattAenderungsListe uses a key of iD then connID for lookup and deletion. Like
    /// the two StlImport factories, it puts iD first.
    /// </summary>
    public class TempPreisRabattAenderungsListeFactory : EntityFactory<TempPreisRabattAenderungsListeItem, TempPreisRabattAenderungsListeSet>
    {
        public TempPreisRabattAenderungsListeFactory(Renlarex.OfficeLine.Data.IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Create takes only connID, while GetItem and Delete also need iD. This factory passes no
        /// iD into creation and takes none back out; it returns the created item as it is.
        /// </summary>
        public TempPreisRabattAenderungsListeItem Create(int connID)
        {
            return TempPreisRabattAenderungsListeItem.Create(Adapter, connID);
        }

        /// <summary>
        /// Note the order: iD first, connID second. This is the reverse of the connID-first
        /// factories, and both are int.
        /// </summary>
        public TempPreisRabattAenderungsListeItem GetItem(int iD, int connID)
        {
            return TempPreisRabattAenderungsListeItem.Fetch(Adapter, iD, connID, false);
        }

        public TempPreisRabattAenderungsListeItem GetItem(int iD, int connID, bool uncommittedSnapshot)
        {
            return TempPreisRabattAenderungsListeItem.Fetch(Adapter, iD, connID, uncommittedSnapshot);
        }

        public bool Delete(int iD, int connID)
        {
            return TempPreisRabattAenderungsListeItem.Delete(Adapter, iD, connID);
        }

        /// <summary>
        /// The list is fetched by mandant, which is not part of the item's key parameters.
        /// </summary>
        public TempPreisRabattAenderungsListeSet GetList(short mandant)
        {
            return TempPreisRabattAenderungsListeSet.Fetch(Adapter, mandant, false);
        }

        public TempPreisRabattAenderungsListeSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return TempPreisRabattAenderungsListeSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }
    }


    /// <summary>
    /// Keys TempPrintBelegKopfEK items by connID, infodruckId and infodruckDatum. Its methods share
    /// the exact signatures of the VK factory below; only the item and set types differ.
    /// </summary>
    public class TempPrintBelegKopfEKFactory : EntityFactory<TempPrintBelegKopfEKItem, TempPrintBelegKopfEKSet>
    {
        public TempPrintBelegKopfEKFactory(Renlarex.OfficeLine.Data.IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// infodruckDatum is forwarded unchanged as part of the key. This factory does no rounding,
        /// truncation or time-zone conversion of the DateTime.
        /// </summary>
        public TempPrintBelegKopfEKItem Create(int connID, int infodruckId, DateTime infodruckDatum)
        {
            return TempPrintBelegKopfEKItem.Create(Adapter, connID, infodruckId, infodruckDatum);
        }

        public TempPrintBelegKopfEKItem GetItem(int connID, int infodruckId, DateTime infodruckDatum)
        {
            return TempPrintBelegKopfEKItem.Fetch(Adapter, connID, infodruckId, infodruckDatum, false);
        }

        public TempPrintBelegKopfEKItem GetItem(int connID, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
        {
            return TempPrintBelegKopfEKItem.Fetch(Adapter, connID, infodruckId, infodruckDatum, uncommittedSnapshot);
        }

        public bool Delete(int connID, int infodruckId, DateTime infodruckDatum)
        {
            return TempPrintBelegKopfEKItem.Delete(Adapter, connID, infodruckId, infodruckDatum);
        }

        /// <summary>
        /// Takes no key or mandant, so the set's Fetch gets only the adapter and false.
        /// </summary>
        public TempPrintBelegKopfEKSet GetList()
        {
            return TempPrintBelegKopfEKSet.Fetch(Adapter, false);
        }

        public TempPrintBelegKopfEKSet GetList(bool uncommittedSnapshot)
        {
            return TempPrintBelegKopfEKSet.Fetch(Adapter, uncommittedSnapshot);
        }
    }


    /// <summary>
    /// VK counterpart of the EK factory above, with the same three-part key and the same order of
    /// arguments in every call.
    /// </summary>
    public class TempPrintBelegKopfVKFactory : EntityFactory<TempPrintBelegKopfVKItem, TempPrintBelegKopfVKSet>
    {
        public TempPrintBelegKopfVKFactory(Renlarex.OfficeLine.Data.IEntityAdapter adapter) : base(adapter)
        {
        }

        public TempPrintBelegKopfVKItem Create(int connID, int infodruckId, DateTime infodruckDatum)
        {
            return TempPrintBelegKopfVKItem.Create(Adapter, connID, infodruckId, infodruckDatum);
        }

        /// <summary>
        /// Looks an item up by the full three-part key with the snapshot flag fixed to false. The
        /// DateTime is forwarded unchanged.
        /// </summary>
        public TempPrintBelegKopfVKItem GetItem(int connID, int infodruckId, DateTime infodruckDatum)
        {
            return TempPrintBelegKopfVKItem.Fetch(Adapter, connID, infodruckId, infodruckDatum, false);
        }

        public TempPrintBelegKopfVKItem GetItem(int connID, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
        {
            return TempPrintBelegKopfVKItem.Fetch(Adapter, connID, infodruckId, infodruckDatum, uncommittedSnapshot);
        }

        public bool Delete(int connID, int infodruckId, DateTime infodruckDatum)
        {
            return TempPrintBelegKopfVKItem.Delete(Adapter, connID, infodruckId, infodruckDatum);
        }

        public TempPrintBelegKopfVKSet GetList()
        {
            return TempPrintBelegKopfVKSet.Fetch(Adapter, false);
        }

        public TempPrintBelegKopfVKSet GetList(bool uncommittedSnapshot)
        {
            return TempPrintBelegKopfVKSet.Fetch(Adapter, uncommittedSnapshot);
        }
    }


    /// <summary>
    /// Keys TempPrintCharge items by connID, a short iD, infodruckId and infodruckDatum. The short
    /// iD sits between the two ints; the Fusstext and Lieferadressen factories below use the same
    /// four-part key.
    /// </summary>
    public class TempPrintChargeFactory : EntityFactory<TempPrintChargeItem, TempPrintChargeSet>
    {
        public TempPrintChargeFactory(Renlarex.OfficeLine.Data.IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// iD is a short, so values outside -32768 to 32767 cannot be passed. An int variable needs
        /// an explicit cast, which would wrap or throw depending on the checked context.
        /// </summary>
        public TempPrintChargeItem Create(int connID, short iD, int infodruckId, DateTime infodruckDatum)
        {
            return TempPrintChargeItem.Create(Adapter, connID, iD, infodruckId, infodruckDatum);
        }

        public TempPrintChargeItem GetItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
        {
            return TempPrintChargeItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, false);
        }

        public TempPrintChargeItem GetItem(int connID, short iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
        {
            return TempPrintChargeItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, uncommittedSnapshot);
        }

        public bool Delete(int connID, short iD, int infodruckId, DateTime infodruckDatum)
        {
            return TempPrintChargeItem.Delete(Adapter, connID, iD, infodruckId, infodruckDatum);
        }

        /// <summary>
        /// Lists without any key or mandant, passing only the adapter and false to the set type.
        /// </summary>
        public TempPrintChargeSet GetList()
        {
            return TempPrintChargeSet.Fetch(Adapter, false);
        }

        public TempPrintChargeSet GetList(bool uncommittedSnapshot)
        {
            return TempPrintChargeSet.Fetch(Adapter, uncommittedSnapshot);
        }
    }


    /// <summary>
    /// TempPrintFusstext factory with the same four-part key and argument order as the Charge
    /// factory. Every call is forwarded unchanged.
    /// </summary>
    public class TempPrintFusstextFactory : EntityFactory<TempPrintFusstextItem, TempPrintFusstextSet>
    {
        public TempPrintFusstextFactory(Renlarex.OfficeLine.Data.IEntityAdapter adapter) : base(adapter)
        {
        }

        public TempPrintFusstextItem Create(int connID, short iD, int infodruckId, DateTime infodruckDatum)
        {
            return TempPrintFusstextItem.Create(Adapter, connID, iD, infodruckId, infodruckDatum);
        }

        public TempPrintFusstextItem GetItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
        {
            return TempPrintFusstextItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, false);
        }

        public TempPrintFusstextItem GetItem(int connID, short iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
        {
            return TempPrintFusstextItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, uncommittedSnapshot);
        }

        /// <summary>
        /// Removes by the full four-part key and returns the item type's bool unchanged.
        /// </summary>
        public bool Delete(int connID, short iD, int infodruckId, DateTime infodruckDatum)
        {
            return TempPrintFusstextItem.Delete(Adapter, connID, iD, infodruckId, infodruckDatum);
        }

        public TempPrintFusstextSet GetList()
        {
            return TempPrintFusstextSet.Fetch(Adapter, false);
        }

        public TempPrintFusstextSet GetList(bool uncommittedSnapshot)
        {
            return TempPrintFusstextSet.Fetch(Adapter, uncommittedSnapshot);
        }
    }


    /// <summary>
    /// TempPrintLieferadressen factory with the same four-part key and argument order as the Charge
    /// and Fusstext factories.
    /// </summary>
    public class TempPrintLieferadressenFactory : EntityFactory<TempPrintLieferadressenItem, TempPrintLieferadressenSet>
    {
        public TempPrintLieferadressenFactory(Renlarex.OfficeLine.Data.IEntityAdapter adapter) : base(adapter)
        {
        }

        public TempPrintLieferadressenItem Create(int connID, short iD, int infodruckId, DateTime infodruckDatum)
        {
            return TempPrintLieferadressenItem.Create(Adapter, connID, iD, infodruckId, infodruckDatum);
        }

        public TempPrintLieferadressenItem GetItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
        {
            return TempPrintLieferadressenItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, false);
        }

        public TempPrintLieferadressenItem GetItem(int connID, short iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
        {
            return TempPrintLieferadressenItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, uncommittedSnapshot);
        }

        public bool Delete(int connID, short iD, int infodruckId, DateTime infodruckDatum)
        {
            return TempPrintLieferadressenItem.Delete(Adapter, connID, iD, infodruckId, infodruckDatum);
        }

        /// <summary>
        /// As with the other Print factories, the list is fetched with no key or mandant filter and
        /// a false snapshot flag.
        /// </summary>
        public TempPrintLieferadressenSet GetList()
        {
            return TempPrintLieferadressenSet.Fetch(Adapter, false);
        }

        public TempPrintLieferadressenSet GetList(bool uncommittedSnapshot)
        {
            return TempPrintLieferadressenSet.Fetch(Adapter, uncommittedSnapshot);
        }
    }
}
