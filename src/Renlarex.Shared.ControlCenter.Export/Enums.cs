using System.Drawing;
using Renlarex.Shared.ControlCenter.Export.Properties;

namespace Renlarex.Shared.ControlCenter.Export
{
    public enum TrafficLightColor
    {
        Red,
        Yellow,
        Green
    }

    public enum TrafficLightType
    {
        /// <summary>
        /// Disabled shows neither a value nor a colour.
        /// </summary>
        Disabled,       //kein Wert oder Farbe
        BeforeValue,    //Ampel vor dem Wert
        AfterValue,     //Ampel nach dem Wert
        AsValue,        //Ampel als Wert (ersetzt den Wert)
        ColoredValue,   //Color des Wertes ist die Ampelfarbe
        // The name 024 ListPartExport gives both lamp kinds (another version): a light before the value.
        TrafficLight = BeforeValue
    }

    public enum WertelistenType
    {
        WerteListeUndDiagramm,
        NurDiagramm,
        NurWerteListe
    }

    public enum PageNumberFormat
    {
        /// <summary>
        /// Starts at 1, so the default 0 is not a valid format.
        /// </summary>
        SeiteN = 1,
        SeiteNvonM = 2,
        /// <summary>
        /// No page numbers (024 PartExport passes it for every value other than 1 and 2).
        /// </summary>
        Simple = 0
    }

    public enum ColumnType
    {
        /// <summary>
        /// Starts at 1, so the default 0 means no type.
        /// </summary>
        Boolean = 1,
        Integer = 2,
        Decimal = 3,
        Date = 4,
        String = 5,
        Image = 6,
        // The names 024 PartExport uses (another version): a plain value, and aliases of the types above.
        Value = 0,
        Zahl = Decimal,
        ShortDate = Date,
        Text = String,
        LongText = String
    }
}
