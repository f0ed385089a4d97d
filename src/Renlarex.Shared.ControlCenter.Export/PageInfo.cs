/*
 * Holds the values a page can show, as plain settable properties on a DependencyObject that
 * implements IPageSupplemental. Only Datum is computed; every other property keeps whatever a
 * caller assigns, and none of them raises change notifications.
 */
using System;
using System.Windows;

namespace Renlarex.Shared.ControlCenter.Export
{
    public class PageInfo : DependencyObject, IPageSupplemental
    {
        public string Datum
        {
            get
            {
                // This is re-evaluated from the local clock on every read, so two reads can
                // differ. It is formatted as day.month.year with a 24-hour time and no seconds.
                return DateTime.Now.ToString("dd.MM.yyyy HH:mm");
            }
        }

        public string Seite
        { get; set; }

        public string Info
        { get; set; }


        public string MandantBezeichnung
        { get; set; }

        public int Mandant
        {get;set;}

        public string Bericht
        { get; set; }


        public string Headline
        { get; set; }

        public string Benutzer
        { get; set; }

        public string BenutzerDisplayName
        { get; set; }

        public PageNumberFormat PageNumberFormat
        { get; set; }

        public double HeaderHeight
        { get; set; }

        public Visibility DoubleTitle
        { get; set; }


        public Visibility SingleTitleFirst
        { get; set; }

        public Visibility SingleTitleSecond
        { get; set; }

    }
}
