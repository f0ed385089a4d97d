// Stand-in for Stimulsoft.Report (Stimulsoft Reports): the report, its stores and the global
// settings the viewer part changes. No report engine: a report keeps the document it loads and
// saves it as it was, holds no pages, and exporting or printing it throws NotSupportedException.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;

namespace Stimulsoft.Report
{
    public class StiReport : IDisposable
    {
        public StiReport()
        {
            DataStore = new ArrayList();
            DataSources = new ArrayList();
            RenderedPages = new ArrayList();
        }

        public ArrayList DataStore { get; private set; }

        public ArrayList DataSources { get; private set; }

        public ArrayList RenderedPages { get; private set; }

        private byte[] _document;

        public void SaveDocument(string path)
        {
            // Before any LoadDocument the document is null, so File.WriteAllBytes throws
            // ArgumentNullException, where Stimulsoft's report saves its current document.
            File.WriteAllBytes(path, _document);
        }

        public void LoadDocument(Stream stream)
        {
            var document = new MemoryStream();
            stream.CopyTo(document);
            _document = document.ToArray();
        }

        public void ExportDocument(StiExportFormat format, string path)
        {
            throw new NotSupportedException("The Stimulsoft report engine is not part of this build.");
        }

        public void Print(bool showPrintDialog, System.Drawing.Printing.PrinterSettings printerSettings)
        {
            throw new NotSupportedException("The Stimulsoft report engine is not part of this build.");
        }

        public void Dispose()
        {
        }
    }

    public enum StiExportFormat
    {
        None,
        Pdf,
        Csv,
        Data,
        Image,
        ImageBmp,
        ImageEmf,
        ImageGif,
        ImageJpeg,
        ImagePcx,
        ImagePng,
        ImageSvg,
        ImageSvgz,
        ImageTiff
    }

    public enum StiPageViewMode
    {
        SinglePage,
        Continuous,
        MultiplePages
    }

    public enum StiGlobalGuiStyle
    {
        Office2016Colorful
    }

    public static class StiConfig
    {
        /// <summary>
        /// Reset does nothing here, while Stimulsoft's StiConfig.Reset restores the default
        /// configuration.
        /// </summary>
        public static void Reset()
        {
        }
    }

    /// <summary>Process-wide options of the report engine and its viewers.</summary>
    public static class StiOptions
    {
        public static class Appearance
        {
            public static bool ShowTooltipsHelp { get; set; }
            public static bool ShowFormsHelp { get; set; }
        }

        public static class Viewer
        {
            public static bool ShowSuperToolTip { get; set; }
            public static bool ShowHyperlinkToolTip { get; set; }

            public static class HotKeys
            {
                public static bool CtrlSEnabled { get; set; }
            }
        }

        public static class Engine
        {
            public static bool HideExceptions { get; set; }
            public static bool HideMessages { get; set; }
        }

        public static class Windows
        {
            public static StiGlobalGuiStyle GlobalGuiStyle { get; set; }
        }

        public static class Wpf
        {
            public static bool DisableAllAnimationsInViewer { get; set; }
            public static string CurrentTheme { get; set; }

            public static class Themes
            {
                public const string Office2013Theme = "Office2013";
            }

            public static class Viewer
            {
                public static bool UsePageShadow { get; set; }
            }
        }
    }
}
