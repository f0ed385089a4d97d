namespace Renlarex.Shared.ReportViewerControl
{
    using System;

    /// <summary>
    /// Options of the boolean converters (<see cref="BooleanConverterTools"/>): Inverted swaps
    /// their true and false outputs.
    /// </summary>
    [Flags]
    public enum ConverterOptions
    {
        None = 0,
        Inverted = 1
    }
}
