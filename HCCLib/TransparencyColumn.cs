/*
 * Draws a filled and outlined circle centred in the control, with Count smaller filled circles
 * spaced evenly on a ring inside it. Each property setter stores its value and calls Invalidate
 * only when the value changes. The base class then repaints by calling DoPaint with a graphics
 * object for a fresh bitmap. All geometry is taken from the smaller of Width and Height, so the
 * drawing stays round in a control that is not square.
 */
using System;
using System.Windows.Forms;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.ComponentModel;

namespace HCCLib {

    [ToolboxBitmap(typeof(TransparencyColumn))] public class TransparencyColumn : TransparencyControl {
        public TransparencyColumn() {
            _LineWidth = 2;
            _LineColor = Color.Black;
            _FillColor = Color.White;
            _StartAngle = 0;
            _Count = 2;
            _Cover = 10;
            _ReinSize = 20;
            _ReinColor = Color.Black;
        }

        private float _LineWidth;
        [Category("Stütze")] public float LineWidth {
            get { return _LineWidth; }
            set {
                // Comparing before assigning avoids a repaint when an unchanged value is set, and
                // every setter below follows the same pattern.
                if (_LineWidth != value) {
                    _LineWidth = value;
                    Invalidate();
                }
            }
        }

        private Color _LineColor;
        [Category("Stütze")] public Color LineColor {
            get { return _LineColor; }
            set {
                if (!_LineColor.Equals(value)) {
                    _LineColor = value;
                    Invalidate();
                }
            }
        }

        private Color _FillColor;
        [Category("Stütze")] public Color FillColor {
            get { return _FillColor; }
            set {
                if (!_FillColor.Equals(value)) {
                    _FillColor = value;
                    Invalidate();
                }
            }
        }

        private float _StartAngle;
        [Category("Stütze")] public float StartAngle {
            get { return _StartAngle; }
            set {
                if (_StartAngle != value) {
                    _StartAngle = value;
                    Invalidate();
                }
            }
        }
        private int _Count;
        [Category("Stütze")] public int Count {
            get { return _Count; }
            set {
                if (_Count != value) {
                    _Count = value;
                    Invalidate();
                }
            }
        }
        private int _Cover;
        [Category("Stütze")] public int Cover {
            get { return _Cover; }
            set {
                if (_Cover != value) {
                    _Cover = value;
                    Invalidate();
                }
            }
        }
        private int _ReinSize;
        [Category("Stütze")] public int ReinSize {
            get { return _ReinSize; }
            set {
                if (_ReinSize != value) {
                    _ReinSize = value;
                    Invalidate();
                }
            }
        }

        private Color _ReinColor;
        [Category("Stütze")] public Color ReinColor {
            get { return _ReinColor; }
            set {
                if (!_ReinColor.Equals(value)) {
                    _ReinColor = value;
                    Invalidate();
                }
            }
        }

        protected override void DoPaint(Graphics g) {
            // Size is the shorter side, and ElRect is the largest square centred in the control,
            // one pixel smaller so the right and bottom edges stay inside the bitmap. For example,
            // Width 120 and Height 100 give Size 100 and ElRect at (10, 0) with a side of 99.
            float Size = Math.Min(Height, Width);
            RectangleF ElRect = new RectangleF((Width - Size) / 2, (Height - Size) / 2, Size - 1, Size - 1);
            Pen LinePen = new Pen(_LineColor, _LineWidth);
            LinePen.Alignment = PenAlignment.Inset; //Der Kreis muss an der Grenze gezeichnet werden
            g.FillEllipse(new SolidBrush(_FillColor), ElRect);
            g.DrawEllipse(LinePen, ElRect);
            LinePen.Dispose();

            // Saving the state lets the translate and rotate calls below be undone at the end, so
            // the graphics object leaves DoPaint untransformed.
            GraphicsState gs = g.Save();
            g.TranslateTransform(ElRect.X + ElRect.Width / 2, ElRect.Y + ElRect.Height / 2); //Auf Mitte Zeichenfläche verschieben
            // This is the angle between neighbouring circles, so Count 4 gives 90 degrees. Count 0
            // divides to infinity, but the loop then draws nothing.
            float PointAngle = (float)(360d / _Count);
            // Bar rectangle placed right of centre, its outer edge Cover short of Size/2 and
            // centred on the x axis. It uses the circle size, so bars stay on a ring inside
            // the circle.
            ElRect = new RectangleF(Size / 2f - _Cover - _ReinSize, (0 - _ReinSize) / 2f, _ReinSize - 1, _ReinSize - 1);
            // With Size 100, Cover 10 and ReinSize 20, the small circle spans x 20 to 39 and y -10
            // to 9. GDI+ rotates clockwise for positive angles, so negating the angle makes
            // StartAngle and the steps below turn counter-clockwise on screen.
            g.RotateTransform(0 - _StartAngle);
            // Each pass fills the same rectangle and then rotates the coordinate system by one
            // step, so the circles land PointAngle apart and Count passes make a full turn.
            for (int i = 1; i <= _Count; i++) {
                g.FillEllipse(new SolidBrush(_ReinColor), ElRect);
                g.RotateTransform(0 - PointAngle);
            }
            g.Restore(gs);
        }
    }
}
