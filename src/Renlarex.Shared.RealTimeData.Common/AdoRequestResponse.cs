/*
 * Declares serializable request and response types that keep their values in a DataContainer
 * instead of in fields. Each property getter reads with GetValue<T> under a string key equal to
 * the property name, and each setter writes through the container indexer under that same key.
 * Every type has two constructors. The parameterless one may seed defaults. The one taking an
 * IDataContainerElement passes the element to the base and seeds nothing, so the values come only
 * from that element.
 */
using System;
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
    [Serializable]
    public class DataClassDeleteFromCacheOut : DataContainer
    {
        public DataClassDeleteFromCacheOut()
        {
            // Seeding an empty message means a new instance already holds an ErrorMessage entry in
            // its container; the container constructor below skips this step.
            ErrorMessage = "";
        }

        public DataClassDeleteFromCacheOut(IDataContainerElement container)
            : base(container)
        { }

        public string ErrorMessage { get { return GetValue<string>("ErrorMessage"); } set { this["ErrorMessage"] = value; } }
    }


    [Serializable]
    public class UpdateBelegnachweiseRequest : DataContainer
    {
        public UpdateBelegnachweiseRequest()
        {
        }

        public UpdateBelegnachweiseRequest(IDataContainerElement container)
            : base(container)
        { }

        public string Nummernkreis { get { return GetValue<string>("Nummernkreis"); } set { this["Nummernkreis"] = value; } }
        /// <summary>
        /// Jahr is stored as Int16, so only values from -32768 to 32767 fit, and a caller holding
        /// an int must cast.
        /// </summary>
        public Int16 Jahr { get { return GetValue<Int16>("Jahr"); } set { this["Jahr"] = value; } }
    }

    [Serializable]
    public class UpdateBelegnachweiseResponse : DataContainer
    {
        public UpdateBelegnachweiseResponse()
        {
            // A new response starts out as done with an empty message; code that fails must set
            // IsDone to false itself, because nothing here changes it.
            IsDone = true;
            ErrorMessage = "";
        }

        public UpdateBelegnachweiseResponse(IDataContainerElement container)
            : base(container)
        {
        }

        public bool IsDone { get { return GetValue<bool>("IsDone"); } set { this["IsDone"] = value; } }
        public string ErrorMessage { get { return GetValue<string>("ErrorMessage"); } set { this["ErrorMessage"] = value; } }

        public override string ToString()
        {
            // Only IsDone and ErrorMessage go into the text; other container entries are not
            // shown.
            return string.Format("UpdateBelegnachweiseOut: IsDone={0} | ErrorMessage={1}", IsDone, ErrorMessage);
        }
    }

    [Serializable]
    public class DataRecordCopyWithParentRequest : DataContainer
    {
        public DataRecordCopyWithParentRequest()
        { }

        public DataRecordCopyWithParentRequest(IDataContainerElement container)
            : base(container)
        { }

        public string DataRecordFullName { get { return GetValue<string>("DataRecordFullName"); } set { this["DataRecordFullName"] = value; } }
        public string Options { get { return GetValue<string>("Options"); } set { this["Options"] = value; } }
        /// <summary>
        /// The record key is given as up to three field/value pairs numbered 1 to 3, each stored as
        /// two separate string entries; nothing here checks that a value has a matching field or
        /// that the pairs are filled in order.
        /// </summary>
        public string PrimaryKeyField1 { get { return GetValue<string>("PrimaryKeyField1"); } set { this["PrimaryKeyField1"] = value; } }
        public string PrimaryKeyValue1 { get { return GetValue<string>("PrimaryKeyValue1"); } set { this["PrimaryKeyValue1"] = value; } }
        public string PrimaryKeyField2 { get { return GetValue<string>("PrimaryKeyField2"); } set { this["PrimaryKeyField2"] = value; } }
        public string PrimaryKeyValue2 { get { return GetValue<string>("PrimaryKeyValue2"); } set { this["PrimaryKeyValue2"] = value; } }
        public string PrimaryKeyField3 { get { return GetValue<string>("PrimaryKeyField3"); } set { this["PrimaryKeyField3"] = value; } }
        public string PrimaryKeyValue3 { get { return GetValue<string>("PrimaryKeyValue3"); } set { this["PrimaryKeyValue3"] = value; } }
    }

    [Serializable]
    public class DataRecordCopyWithParentResponse : DataContainer
    {
        public DataRecordCopyWithParentResponse()
        {
            // Defaults are not with parent and an empty message, with all six key strings empty,
            // so each of these entries exists in the container from construction on.
            IsWithParent = false;
            ErrorMessage = "";
            PrimaryKeyField1 = "";
            PrimaryKeyValue1 = "";
            PrimaryKeyField2 = "";
            PrimaryKeyValue2 = "";
            PrimaryKeyField3 = "";
            PrimaryKeyValue3 = "";
        }

        public DataRecordCopyWithParentResponse(IDataContainerElement container)
            : base(container)
        {
        }

        public bool IsWithParent { get { return GetValue<bool>("IsWithParent"); } set { this["IsWithParent"] = value; } }
        public string ErrorMessage { get { return GetValue<string>("ErrorMessage"); } set { this["ErrorMessage"] = value; } }
        public string PrimaryKeyField1 { get { return GetValue<string>("PrimaryKeyField1"); } set { this["PrimaryKeyField1"] = value; } }
        public string PrimaryKeyValue1 { get { return GetValue<string>("PrimaryKeyValue1"); } set { this["PrimaryKeyValue1"] = value; } }
        public string PrimaryKeyField2 { get { return GetValue<string>("PrimaryKeyField2"); } set { this["PrimaryKeyField2"] = value; } }
        public string PrimaryKeyValue2 { get { return GetValue<string>("PrimaryKeyValue2"); } set { this["PrimaryKeyValue2"] = value; } }
        public string PrimaryKeyField3 { get { return GetValue<string>("PrimaryKeyField3"); } set { this["PrimaryKeyField3"] = value; } }
        public string PrimaryKeyValue3 { get { return GetValue<string>("PrimaryKeyValue3"); } set { this["PrimaryKeyValue3"] = value; } }

        public override string ToString()
        {
            // As in the other response, only the flag and the message are written; the three key
            // pairs are left out of the text.
            return string.Format("DataRecordCopyWithParentOut: IsWithParent={0} | ErrorMessage={1}", IsWithParent, ErrorMessage);
        }
    }
}
