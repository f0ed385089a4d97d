/*
 * Declares two delegates: one returns a field's simple data type paired with a sequence of
 * strings, and the other maps an index to a primary-key field name.
 */
#region Using

using System;
using System.Collections.Generic;
using Renlarex.Core.Data;
using Renlarex.Core.Expressions;
using Renlarex.Core.Tools;
using Renlarex.Shared.RealTimeData.Common.MacroInterpreter;

#endregion

namespace Renlarex.Shared.RealTimeData.Common.Utilities
{
    public delegate Tuple<Enumerations.DataTypeSimple, IEnumerable<string>> GetFieldValueInfosDelegate(string fieldName);

    public delegate string GetPrimaryKeyFieldNameDelegate(int index);
}
