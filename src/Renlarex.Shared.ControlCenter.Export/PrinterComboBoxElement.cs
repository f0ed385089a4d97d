/*
 * Describes one entry in a printer list: a printer name, a flag marking the default printer, and
 * an icon chosen from that flag.
 */
using System;
using System.Windows;
using System.Windows.Media.Imaging;

namespace Renlarex.Shared.ControlCenter.Export
{

    public class PrinterComboBoxElement
    {

        public PrinterComboBoxElement()
        {
        }

        public BitmapImage PrinterImage
        {
            get
            {
                // A new BitmapImage is loaded on every read from this assembly's Images resources.
                // The default printer gets printer-default.png and any other printer gets
                // printer-normal.png.
                const string baseUri = "pack://application:,,,/Renlarex.Shared.ControlCenter.Export;component/Images/";
                return IsDefault 
                           ? new BitmapImage(new Uri(baseUri + "printer-default.png"))
                           : new BitmapImage(new Uri(baseUri + "printer-normal.png"));
            }
        }

        public string PrinterName
        { get; set; }

        public bool IsDefault
        { get; set; }

    }
}
