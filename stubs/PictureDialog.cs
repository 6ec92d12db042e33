// Part of the stand-ins for the vision library's dialogs (region, mask and pattern windows): a form
// showing a picture at a whole-number zoom, with the mouse reported in picture coordinates.
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace FvxStubs
{
    internal class PictureDialog : Form
    {
        internal readonly Control Canvas;
        internal readonly Label Hint = new Label { Dock = DockStyle.Bottom, Height = 36 };
        internal readonly int Zoom;
        private readonly Bitmap picture;

        /// <summary>Raised with the button and the picture coordinates, clamped to the picture.</summary>
        internal event Action<MouseButtons, string, Point> PictureMouse;
        internal event Action<Graphics> PaintOver;

        internal PictureDialog(string title, Bitmap picture, int zoom, bool okCancel)
        {
            this.picture = picture;
            Zoom = zoom;
            Text = title;
            StartPosition = FormStartPosition.CenterScreen;
            Canvas = new CanvasControl { Name = "canvas", Size = new Size(picture.Width * zoom, picture.Height * zoom), Location = Point.Empty };
            Canvas.Paint += (s, e) =>
            {
                e.Graphics.InterpolationMode = InterpolationMode.NearestNeighbor;
                e.Graphics.PixelOffsetMode = PixelOffsetMode.Half;
                e.Graphics.DrawImage(picture, 0, 0, picture.Width * zoom, picture.Height * zoom);
                e.Graphics.PixelOffsetMode = PixelOffsetMode.Default;
                PaintOver?.Invoke(e.Graphics);
            };
            Canvas.MouseDown += (s, e) => Report(e, "down");
            Canvas.MouseMove += (s, e) => Report(e, "move");
            Canvas.MouseUp += (s, e) => Report(e, "up");
            var scroller = new Panel { Dock = DockStyle.Fill, AutoScroll = true };
            scroller.Controls.Add(Canvas);
            var buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, Height = 34, FlowDirection = FlowDirection.RightToLeft };
            if (okCancel)
            {
                var cancel = new Button { Text = "Cancel", DialogResult = DialogResult.Cancel };
                var ok = new Button { Text = "OK", DialogResult = DialogResult.OK };
                buttons.Controls.AddRange(new Control[] { cancel, ok });
                AcceptButton = ok;
                CancelButton = cancel;
            }
            Controls.Add(scroller);
            Controls.Add(Hint);
            Controls.Add(buttons);
            ClientSize = new Size(Math.Min(Math.Max(Canvas.Width, 300) + 20, 1000), Math.Min(Canvas.Height + 90, 800));
            Disposed += (s, e) => picture.Dispose();
        }

        private void Report(MouseEventArgs e, string kind)
        {
            var p = new Point(Math.Max(0, Math.Min(picture.Width - 1, e.X / Zoom)), Math.Max(0, Math.Min(picture.Height - 1, e.Y / Zoom)));
            PictureMouse?.Invoke(e.Button, kind, p);
        }

        /// <summary>A rectangle between two picture points, corners inclusive, in canvas coordinates.</summary>
        internal Rectangle OnCanvas(double xs, double ys, double xe, double ye)
        {
            return new Rectangle((int)(Math.Min(xs, xe) * Zoom), (int)(Math.Min(ys, ye) * Zoom),
                (int)((Math.Abs(xe - xs) + 1) * Zoom) - 1, (int)((Math.Abs(ye - ys) + 1) * Zoom) - 1);
        }

        private class CanvasControl : Control
        {
            internal CanvasControl()
            {
                SetStyle(ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint | ControlStyles.UserPaint, true);
            }
        }
    }
}
