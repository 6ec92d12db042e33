// Stand-in for the vision library's region control AxFvxROI: a modal dialog on the image where the
// user drags a rectangle and, while UsePoint is on, clicks a base point.
using System;
using System.Drawing;
using System.Windows.Forms;
using AxFVXCOMDISPLAYEXLib;
using FVDATASLib;
using FvxStubs;
using FVXCOMIMAGELib;

namespace AxFVXCOMROILib
{
    public class AxFvxROI : FvxControl
    {
        private double xs, ys, xe, ye;
        private double? pointX, pointY;

        public AxFvxROI() : base(false)
        {
        }

        public bool UsePoint { get; set; } = true;

        public void SetRectangle(object rect)
        {
            var r = (FvRectangle)rect;
            xs = r.xs;
            ys = r.ys;
            xe = r.xe;
            ye = r.ye;
        }

        /// <summary>Gives the corners as they were dragged: the press point first.</summary>
        public void GetRectangle(object rect)
        {
            var r = (FvRectangle)rect;
            r.xs = xs;
            r.ys = ys;
            r.xe = xe;
            r.ye = ye;
        }

        public int CheckRectangle() => xs != xe && ys != ye ? 1 : 0;

        public int CheckPoint() => pointX.HasValue ? 1 : 0;

        public void GetPoint(object point)
        {
            var p = (FvPoint)point;
            p.x = pointX ?? 0;
            p.y = pointY ?? 0;
        }

        /// <summary>Result 1 when the user pressed OK, which keeps the new rectangle and point; 0 on Cancel.</summary>
        public void MakeROIDialog(object image, out int result)
        {
            var source = (FvxImage)image;
            double[] rect = { xs, ys, xe, ye };
            Point? press = null, point = null;
            using (var dialog = new PictureDialog("領域設定", AxFvxDisplayEx.Render(source.Width, source.Height, source.BytesPerPixel, source.Pixels), 1, true))
            {
                dialog.Hint.Text = UsePoint ? "ドラッグで矩形を、クリックで基準点を指定してください。" : "ドラッグで矩形を指定してください。";
                dialog.PictureMouse += (button, kind, p) =>
                {
                    if (button != MouseButtons.Left)
                    {
                        return;
                    }
                    if (kind == "down")
                    {
                        press = p;
                    }
                    else if (press.HasValue && (Math.Abs(p.X - press.Value.X) > 2 || Math.Abs(p.Y - press.Value.Y) > 2))
                    {
                        rect = new double[] { press.Value.X, press.Value.Y, p.X, p.Y };
                    }
                    else if (kind == "up" && press.HasValue && UsePoint)
                    {
                        point = p;
                    }
                    if (kind == "up")
                    {
                        press = null;
                    }
                    dialog.Canvas.Invalidate();
                };
                dialog.PaintOver += g =>
                {
                    if (rect[0] != rect[2] && rect[1] != rect[3])
                    {
                        g.DrawRectangle(Pens.Red, dialog.OnCanvas(rect[0], rect[1], rect[2], rect[3]));
                    }
                    if (point.HasValue)
                    {
                        g.DrawLine(Pens.Lime, point.Value.X - 6, point.Value.Y, point.Value.X + 6, point.Value.Y);
                        g.DrawLine(Pens.Lime, point.Value.X, point.Value.Y - 6, point.Value.X, point.Value.Y + 6);
                    }
                };
                if (dialog.ShowDialog() != DialogResult.OK)
                {
                    result = 0;
                    return;
                }
            }
            xs = rect[0];
            ys = rect[1];
            xe = rect[2];
            ye = rect[3];
            pointX = point?.X;
            pointY = point?.Y;
            result = 1;
        }
    }
}
