using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using System;
using System.Collections.Generic;
using System.Text;

namespace Renlarex.Shared.RealTimeData.Common
{
    #region OrderField

    /// <summary>
    /// Beschreibt ein Sortierfeld
    /// </summary>
    [Serializable]
    [MetadataType]
    public class OrderField : MetadataElement
    {
        /// <summary>
        /// A sort field is keyed only by Name, so Direction plays no part in its identity.
        /// </summary>
        private static readonly string[] _keyElements = new[] { "Name" };

        #region Konstruktoren

        /// <summary>
        /// Initialisiert die <see cref="OrderField"/> Klasse.
        /// </summary>
        public OrderField() : this(0, 0)
        {
        }

        /// <summary>
        /// Initialisiert die <see cref="OrderField"/> Klasse mit den übergebenen Daten. 
        /// </summary>
        /// <param name="capacity">Legt die Kapazität fest</param>
        /// <param name="childrenCapacity">Legt die Kapazität der Kindelemente fest</param>
        public OrderField(int capacity, int childrenCapacity): base(capacity, childrenCapacity)
        {
            SetKeyElements(_keyElements);
        }

        /// <summary>
        /// Initialisiert die <see cref="OrderField"/> Klasse mit den übergebenen Daten. 
        /// </summary>
        /// <param name="container">IDataContainerElement Instanz</param>
        public OrderField(IDataContainerElement container) : base(container)
        {
            SetKeyElements(_keyElements);
        }

        #endregion

        #region Eigenschaften

        /// <summary>
        /// Gibt den Namen dieses Sortierfeldes wieder.
        /// </summary>
        [MetadataProperty]
        public string Name
        {
            get { return GetValue<string>("Name"); }
            set
            {
                this["Name"] = value;
                OnKeyChanged();
            }
        }

        /// <summary>
        /// Gibt die <see cref="Enumerations.OrderDirectionType"/> wieder.
        /// </summary>
        [MetadataProperty]
        public Enumerations.OrderDirectionType Direction
        {
            get { return GetValue<Enumerations.OrderDirectionType>("Direction"); }
            set { this["Direction"] = value; }
        }

        #endregion

        public override void Validate()
        {
            Validate("Name");
        }

        public override SortedList<string, ValidationException> EvalValidate()
        {
            SortedList<string, ValidationException> result = base.EvalValidate();
            EvalValidate(result, "Name");
            return result;
        }

        public override void Validate(string propertyName)
        {
            base.Validate(propertyName);

            switch (propertyName)
            {
                case "Name":
                    ValidationHelper.ValidateName("Name", Name, true);
                    break;
            }
        }

        public override string ToString()
        {
            return string.Format("OrderField: Name={0}, Direction={1}", Name, Direction.ToString());
        }
    }

    #endregion

    #region OrderFields

    /// <summary>
    /// Sammlung von Sortierfeldern
    /// </summary>
    [Serializable]
    public class OrderFields : DataContainerSet<OrderField>
    {
        /// <summary>
        /// Marks the set's entries as texts that are translated with the metadata.
        /// </summary>
        public bool IsLocalizable { get; set; }

        /// <summary>
        /// Initialisiert die <see cref="OrderFields"/> Klasse.
        /// </summary>
        public OrderFields()
        {
        }

        /// <summary>
        /// Initialisiert die <see cref="OrderFields"/> Klasse mit den angegebenen Daten.
        /// </summary>
        /// <param name="element">Instanz von IDataContainerElement</param>
        public OrderFields(IDataContainerElement element) : base(element)
        {
        }

        /// <summary>
        /// Inititialisiert die <see cref="OrderFields"/> Klasse mit den angegebenen Daten.
        /// </summary>
        /// <param name="commaSeparatedList">komma-separierte Liste von Feldstrings</param>
        public OrderFields(string commaSeparatedList) : this()
        {
            CreateFromList(commaSeparatedList);
        }

        /// <summary>
        /// Erstellt Sortierfelder aus der komma-separierten Liste. 
        /// </summary>
        /// <param name="commaSeparatedList">komma-separierte Liste von Sortierfeldern</param>
        public void CreateFromList(string commaSeparatedList)
        {
            // Clearing first means a null or empty list leaves an empty set.
            Clear();
            if (string.IsNullOrEmpty(commaSeparatedList))
            {
                return;
            }

            var matches = new List<string>();

            string match = string.Empty;
            // sPs marks being inside square brackets, sPr inside parentheses and qS inside a
            // quoted string; a comma splits fields only when all three are false.
            bool sPs = false;
            bool sPr = false;
            bool qS = false;

            int sParamOpenClose = 0;
            int paramOpenClose = 0;

            int qSCount = 0;

            // The text is split on top-level commas only, so "$[Param(F0001,2012,-,Artikel)] DESC,
            // Name" yields two fields.
            foreach (char c in commaSeparatedList.ToCharArray())
            {
                // Check Single Param $[Param(F0001,2012,-,Artikel)]
                if (c == '[')
                {
                    sPs = true;
                    sParamOpenClose++;
                }

                if (c == '(')
                {
                    sPr = true;
                    paramOpenClose++;
                }

                if (c == '"')
                {
                    qSCount++;
                    // Quotes toggle by parity: after an odd count the scan is inside a quoted
                    // string, after an even count it is outside.
                    if (qSCount % 2 == 0)
                    {
                        qS = false;
                    }
                    else
                    {
                        qS = true;
                    }
                }

                if (c == ']')
                {
                    sParamOpenClose--;

                    // The flag clears only when the depth returns to zero, so nested brackets keep
                    // commas protected until the outermost one closes.
                    if (sParamOpenClose == 0)
                        sPs = false;
                }

                if (c == ')')
                {
                    paramOpenClose--;
                    if (paramOpenClose == 0)
                        sPr = false;
                }

                // Separator commas are not appended to any field; every other character is kept,
                // including commas inside brackets or quotes.
                if (c == ',' && !sPs && !sPr && !qS)
                {
                    matches.Add(match.ToString().Trim());
                    match = string.Empty;
                }
                else
                {
                    match = match + c;
                }
            }

            // A trailing field is added when it is non-empty, and the single field is added even
            // when empty if there were no commas; "A," therefore gives just "A", while "A,,B"
            // keeps an empty middle field.
            if (matches.Count == 0 || !string.IsNullOrEmpty(match))
            {
                matches.Add(match.Trim());
            }

            foreach (var orderFieldString in matches)
            {
                var orderField = new OrderField();
                var name = orderFieldString;
                
                // The search is case-insensitive and looks only at the end of the entry, after a
                // space, so "name asc" is recognised but "nameasc" is not; the direction defaults
                // to ascending.
                var div = orderFieldString.ToLowerInvariant().EndsWith(' ' + "ASC".ToLowerInvariant(), StringComparison.Ordinal) ? orderFieldString.Length - "ASC".Length - 1 : -1;
                orderField.Direction = Enumerations.OrderDirectionType.Ascending;
                if (div > -1)
                {
                    name = name.Remove(div, "ASC".Length + 1);
                }
                // The second search again runs on the original string, so "X DESC" ends up
                // descending; only a trailing " asc" or " desc" is removed, so at most one of the
                // two removals applies.
                div = orderFieldString.ToLowerInvariant().EndsWith(' ' + "DESC".ToLowerInvariant(), StringComparison.Ordinal) ? orderFieldString.Length - "DESC".Length - 1 : -1;
                if (div > -1)
                {
                    name = name.Remove(div, "DESC".Length + 1);
                    orderField.Direction = Enumerations.OrderDirectionType.Descending;
                }
                // The name is trimmed after the suffix is removed, so "Name  DESC" gives "Name".
                orderField.Name = name.Trim();
                Add(orderField);
            }
        }

        public override string ToString()
        {
            // The output format "Name ASC,Other DESC" can be read back by CreateFromList, and
            // every field always gets an explicit direction.
            StringBuilder sb = new StringBuilder();
            foreach (OrderField orderField in this)
            {
                if (sb.Length > 0)
                {
                    sb.Append(',');
                }
                sb.Append(orderField.Name);
                if (orderField.Direction == Enumerations.OrderDirectionType.Ascending)
                {
                    sb.Append(" ASC");
                }
                else
                {
                    sb.Append(" DESC");
                }
            }
            return sb.ToString();
        }
    }
    #endregion
}
