/*
 * A base control that paints through an offscreen bitmap using a colour key. The bitmap is cleared
 * to TransparenyColor, a subclass draws on it in DoPaint, and every pixel still in that colour is
 * made transparent before the bitmap is copied onto the control.
 */
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace HCCLib {
    public class TransparencyControl : Control {
        public TransparencyControl() {
            _TransparenyColor = Color.Green;
            SetStyle(ControlStyles.SupportsTransparentBackColor, true);
            SetStyle(ControlStyles.ResizeRedraw, true);
            SetStyle(ControlStyles.ContainerControl, true);
            SetStyle(ControlStyles.DoubleBuffer, true);
            SetStyle(ControlStyles.AllPaintingInWmPaint, true);
            SetStyle(ControlStyles.UserPaint, true);
            SetStyle(ControlStyles.FixedHeight, true);
            SetStyle(ControlStyles.FixedWidth, true);
            SetStyle(ControlStyles.Selectable, false);
            BackColor = Color.Transparent;
        }

        private Color _TransparenyColor;
        public Color TransparenyColor {
            set { _TransparenyColor = value; }
            get { return _TransparenyColor; }
        }

        protected override void OnPaint(PaintEventArgs e) {
            Bitmap Bmp = new Bitmap(Width, Height);
            Graphics g = Graphics.FromImage(Bmp); //Graphics-Objekt des Bitmaps erzeugen
            g.SmoothingMode = SmoothingMode.HighQuality;
            g.InterpolationMode = InterpolationMode.HighQualityBicubic;
            // Any pixel a subclass draws in exactly this colour is also turned transparent by
            // MakeTransparent below.
            g.Clear(_TransparenyColor);
            // The graphics object passed to DoPaint draws on the bitmap, not on the screen, and it
            // is disposed right after the call.
            DoPaint(g);
            g.Dispose();
            Bmp.MakeTransparent(_TransparenyColor);
            e.Graphics.DrawImage(Bmp, 0, 0);
            Bmp.Dispose();
        }

        /// <summary>
        /// This does nothing here, so a plain TransparencyControl paints as fully transparent.
        /// </summary>
        protected virtual void DoPaint(Graphics g) {
        }
    }
}
