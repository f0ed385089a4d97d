/*
 * Window helpers for callers that pass window handles as int. Each handle is turned into a
 * WinForms Form through GetFormFromHwnd, and the helpers then read or change the form's state,
 * size and position, convert pixels to twips from the window's DPI, or report process, culture and
 * loaded-module details.
 */
namespace Renlarex.Core.Tools
{
    using System;
    using System.Collections.Generic;
    using System.Drawing;
    using System.Globalization;
    using System.Security;
    using System.Windows.Forms;

    using SystemUtilities;

    public static class WindowsApi
    {
        /// <summary>
        /// Control.FromChildHandle finds the control that owns the handle or one of its parents;
        /// the as cast gives null for a non-Form, and callers use the result directly, so handles
        /// are expected to belong to forms.
        /// </summary>
        [SecurityCritical]
        private static Form GetFormFromHwnd(int hWnd)
        {
            return Control.FromChildHandle((IntPtr)hWnd) as Form;
        }

        /// <summary>
        /// Twips are 1/1440 inch, so the count is pixel * 1440 / DPI with integer division: 100
        /// pixels at 96 DPI give 144000 / 96 = 1500.
        /// </summary>
        [SecurityCritical]
        public static int PixelToTwipsX(int hWnd, int pixel)
        {
            Graphics g = Graphics.FromHwnd((IntPtr)hWnd);
            return (pixel * 1440) / Convert.ToInt32(g.DpiX);
        }

        [SecurityCritical]
        public static int PixelToTwipsY(int hWnd, int pixel)
        {
            Graphics g = Graphics.FromHwnd((IntPtr)hWnd);
            return (pixel * 1440) / Convert.ToInt32(g.DpiY);
        }

        [SecurityCritical]
        public static bool IsZoomed(ref int hWnd)
        {
            bool result = false;

            if (GetFormFromHwnd(hWnd).WindowState == FormWindowState.Maximized)
            {
                result = true;
            }

            return result;
        }

        /// <summary>
        /// For a normal window the rectangle is the form's Location and Size passed through
        /// RectangleToScreen, then mapped back to client coordinates for child windows.
        /// </summary>
        public static void GetSize(int hWnd, out int left, out int top, out int width, out int height, bool isChild)
        {
            //// left is -1 for minimized or maximized
            Form form = GetFormFromHwnd(hWnd);

            // ReSharper disable once SwitchStatementMissingSomeCases
            switch (form.WindowState)
            {
                case FormWindowState.Minimized:
                case FormWindowState.Maximized:
                    left = -1;
                    top = 0;
                    width = 0;
                    height = 0;
                    return;
            }

            Rectangle rect = form.RectangleToScreen(new Rectangle(form.Location, form.Size));

            if (isChild)
            {
                // Child windows get coordinates converted to the form's client area.
                rect = GetFormFromHwnd(hWnd).RectangleToClient(rect);
            }

            left = rect.Left;
            width = rect.Width;
            height = rect.Height;
            top = rect.Top;
        }

        public static Rectangle GetWindowRectToScreen(Form parentForm)
        {
            if (parentForm == null)
            {
                throw new ArgumentNullException("parentForm");
            }

            return parentForm.RectangleToScreen(new Rectangle(parentForm.Location, parentForm.Size));
        }

        /// <summary>
        /// Changes only the size: left acts as a gate, so the -1 that GetSize reports for minimized
        /// or maximized windows leaves the window alone, and top is never read. A width or height
        /// of zero or less is replaced by the current one and written back through the ref
        /// parameter.
        /// </summary>
        [SecurityCritical]
        public static void SetSize(ref int hWnd, ref int left, ref int top, ref int width, ref int height)
        {
            Form form = GetFormFromHwnd(hWnd);
            Rectangle rect = GetWindowRectToScreen(form);

            if (left >= 0)
            {
                if (width <= 0)
                {
                    width = rect.Width;
                }

                if (height <= 0)
                {
                    height = rect.Height;
                }

                var control = Control.FromHandle((IntPtr)hWnd);
                control.Size = new Size(width, height);
            }
        }

        /// <summary>
        /// Requires a parent form, since GetWindowRectToScreen throws for null. The new origin is
        /// half the parent's size minus half the form's: a parent 800 wide and a form 200 wide give
        /// X = 400 - 100 = 300, likewise for Y.
        /// </summary>
        [SecurityCritical]
        public static void Center(ref int hWnd)
        {
            Form form = GetFormFromHwnd(hWnd);

            Rectangle formParentRect = GetWindowRectToScreen(form.ParentForm);
            Rectangle centerRect = GetWindowRectToScreen(form);

            centerRect.X = ((formParentRect.Right - formParentRect.Left) / 2) - ((centerRect.Right - centerRect.Left) / 2);
            centerRect.Y = ((formParentRect.Bottom - formParentRect.Top) / 2) - ((centerRect.Bottom - centerRect.Top) / 2);

            form.RectangleToClient(centerRect);
            form.SetDesktopLocation(centerRect.Left, centerRect.Top);
        }

        /// <summary>
        /// Puts the form at 0,0 and gives it the parent's full outer width and height.
        /// </summary>
        [SecurityCritical]
        public static void MaximizeChild(ref int hWnd)
        {
            Form f = GetFormFromHwnd(hWnd);

            Rectangle parentWindowRectangle = GetWindowRectToScreen(f.ParentForm);
            f.Location = new Point(0, 0);
            f.Size = new Size(parentWindowRectangle.Width, parentWindowRectangle.Height);
        }

        [SecuritySafeCritical]
        public static bool IsModal(int hWnd)
        {
            return GetFormFromHwnd(hWnd).Modal;
        }

        [SecuritySafeCritical]
        public static string GetModuleFileName()
        {
            return Application.ExecutablePath;
        }

        /// <summary>
        /// LCID % 1024 keeps the low ten bits, the primary language part, formatted with at least
        /// two digits: 1033 % 1024 = 9 gives "09".
        /// </summary>
        [SecuritySafeCritical]
        public static string GetUserDefaultLanguageMainId()
        {
            //// get current culture
            return (CultureInfo.CurrentCulture.LCID % 1024).ToString("00", CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// The provider is disposed once the list has been returned.
        /// </summary>
        [SecuritySafeCritical]
        public static List<string> GetLoadedModules()
        {
            using (var winApiProvider = new WinAPIProvider())
            {
                return winApiProvider.GetLoadedModules();
            }
        }
    }
}
