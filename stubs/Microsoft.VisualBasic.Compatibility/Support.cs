// A small replacement of the VB6 compatibility library (Microsoft.VisualBasic.Compatibility, not on
// this machine). It holds only the members the PrjRMonitor .vb files call.
//
// Support carries [StandardModule], so Visual Basic treats it as a module: its members can be
// written as VB6.X (Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6), as
// Microsoft.VisualBasic.Compatibility.VB6.Support.X, or as a bare X once the namespace is imported.
using System;
using System.Drawing;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;

namespace Microsoft.VisualBasic.Compatibility.VB6
{
    /// <summary>How ShowForm shows a form.</summary>
    public enum FormShowConstants
    {
        Modeless = 0,
        Modal = 1,
    }

    [StandardModule]
    public static class Support
    {
        private const double TwipsPerInch = 1440.0;

        private static readonly object s_dpiLock = new object();
        private static volatile bool s_dpiRead;
        private static double s_twipsPerPixelX;
        private static double s_twipsPerPixelY;

        /// <summary>Twips per screen pixel across: 1440 divided by the screen's horizontal DPI.</summary>
        public static double TwipsPerPixelX()
        {
            ReadDpi();
            return s_twipsPerPixelX;
        }

        /// <summary>Twips per screen pixel down: 1440 divided by the screen's vertical DPI.</summary>
        public static double TwipsPerPixelY()
        {
            ReadDpi();
            return s_twipsPerPixelY;
        }

        public static double PixelsToTwipsX(double x) { return x * TwipsPerPixelX(); }
        public static double PixelsToTwipsY(double y) { return y * TwipsPerPixelY(); }
        public static double TwipsToPixelsX(double x) { return x / TwipsPerPixelX(); }
        public static double TwipsToPixelsY(double y) { return y / TwipsPerPixelY(); }

        /// <summary>
        /// Converts a pixel position across into the user scale of a surface whose left edge is
        /// scaleLeft, whose width is scaleWidth user units, and which is widthInPixels pixels wide.
        /// </summary>
        public static double FromPixelsUserX(double x, double scaleLeft, double scaleWidth, double widthInPixels)
        {
            return scaleLeft + x * scaleWidth / widthInPixels;
        }

        /// <summary>The same as FromPixelsUserX, for a position down the surface.</summary>
        public static double FromPixelsUserY(double y, double scaleTop, double scaleHeight, double heightInPixels)
        {
            return scaleTop + y * scaleHeight / heightInPixels;
        }

        /// <summary>Converts a height in pixels into user units (no offset, only the scale).</summary>
        public static double FromPixelsUserHeight(double height, double scaleHeight, double heightInPixels)
        {
            return height * scaleHeight / heightInPixels;
        }

        /// <summary>VB6-style Format, handed on to Microsoft.VisualBasic.Strings.Format.</summary>
        public static string Format(object expression, string style = "")
        {
            return Strings.Format(expression, style);
        }

        /// <summary>
        /// Shows a form as VB6's Form.Show did. modal = 1 (FormShowConstants.Modal) shows it as a
        /// dialog owned by owner and returns when it closes; 0 shows it modeless with that owner.
        /// A form that is already visible is brought to the front instead (no exception).
        /// </summary>
        public static void ShowForm(Form form, int modal = 0, Form owner = null)
        {
            if (form == null) throw new ArgumentNullException("form");
            if (owner == form) owner = null;

            if (form.Visible)
            {
                if (form.WindowState == FormWindowState.Minimized) form.WindowState = FormWindowState.Normal;
                form.BringToFront();
                form.Activate();
                return;
            }

            if (modal == (int)FormShowConstants.Modal)
            {
                if (owner != null) form.ShowDialog(owner);
                else form.ShowDialog();
            }
            else
            {
                if (owner != null) form.Show(owner);
                else form.Show();
            }
        }

        private static void ReadDpi()
        {
            if (s_dpiRead) return;
            lock (s_dpiLock)
            {
                if (s_dpiRead) return;
                float dpiX = 0, dpiY = 0;
                try
                {
                    // The screen's DPI, from a Graphics on the desktop window.
                    using (Graphics g = Graphics.FromHwnd(IntPtr.Zero))
                    {
                        dpiX = g.DpiX;
                        dpiY = g.DpiY;
                    }
                }
                catch (Exception)
                {
                    // No display: fall back to the usual 96 DPI below.
                }
                if (!(dpiX > 0)) dpiX = 96f;
                if (!(dpiY > 0)) dpiY = 96f;
                s_twipsPerPixelX = TwipsPerInch / dpiX;
                s_twipsPerPixelY = TwipsPerInch / dpiY;
                s_dpiRead = true;
            }
        }
    }
}
