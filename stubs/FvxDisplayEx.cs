// Stand-in for the vision library's display control AxFvxDisplayEx (a renderer): shows the image or
// pattern last drawn, scaled by Magnification, with numbered overlays of rectangles, points, point
// groups, line segments and search results drawn in image coordinates.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Linq;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using FVDATASLib;
using FvxStubs;
using FVXCOMIMAGELib;

namespace AxFVXCOMDISPLAYEXLib
{
    public class AxFvxDisplayEx : FvxControl
    {
        public const int ErrData = 1;
        private readonly SortedDictionary<int, List<Tuple<Color, float[]>>> overlays =
            new SortedDictionary<int, List<Tuple<Color, float[]>>>();
        private Bitmap picture;
        private double magnification = 1.0;

        public AxFvxDisplayEx() : base(true)
        {
            SetStyle(ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint | ControlStyles.UserPaint, true);
            BackColor = Color.DimGray;
        }

        public Color PenColor { get; set; } = Color.Red;

        public double Magnification
        {
            get => magnification;
            set
            {
                magnification = value;
                Invalidate();
            }
        }

        public void CreateDisplay()
        {
            Succeed();
        }

        public void DestroyDisplay()
        {
            picture?.Dispose();
            picture = null;
            overlays.Clear();
            Invalidate();
        }

        /// <summary>Shows an image or a pattern as it is now.</summary>
        public void DrawImage(object source)
        {
            var pattern = source as FVXCOMPATTERNLib.FvxPattern;
            if (source is FvxImage image)
            {
                Show(Render(image.Width, image.Height, image.BytesPerPixel, image.Pixels));
            }
            else if (pattern != null && pattern.Pixels != null)
            {
                Show(Render(pattern.Width, pattern.Height, 1, pattern.Pixels));
            }
            else
            {
                Fail(ErrData, "Nothing to draw");
            }
            Succeed();
        }

        private void Show(Bitmap bitmap)
        {
            picture?.Dispose();
            picture = bitmap;
            Invalidate();
        }

        internal static Bitmap Render(int width, int height, int bytesPerPixel, byte[] pixels)
        {
            var bitmap = new Bitmap(width, height, PixelFormat.Format32bppRgb);
            BitmapData data = bitmap.LockBits(new Rectangle(0, 0, width, height), ImageLockMode.WriteOnly, PixelFormat.Format32bppRgb);
            var row = new int[width];
            for (int y = 0; y < height; y++)
            {
                for (int x = 0; x < width; x++)
                {
                    int i = (y * width + x) * bytesPerPixel;
                    row[x] = bytesPerPixel == 1
                        ? pixels[i] * 0x010101
                        : pixels[i] | pixels[i + 1] << 8 | pixels[i + 2] << 16;
                }
                Marshal.Copy(row, 0, data.Scan0 + y * data.Stride, width);
            }
            bitmap.UnlockBits(data);
            return bitmap;
        }

        /// <summary>Draws a data object on an overlay in the current pen colour; 0 on success.</summary>
        public int DrawData(int overlay, object data)
        {
            var marks = new List<float[]>();
            switch (data)
            {
                case FvRectangle r:
                    marks.Add(Line(r.xs, r.ys, r.xe, r.ys));
                    marks.Add(Line(r.xe, r.ys, r.xe, r.ye));
                    marks.Add(Line(r.xe, r.ye, r.xs, r.ye));
                    marks.Add(Line(r.xs, r.ye, r.xs, r.ys));
                    break;
                case FvPoint p:
                    marks.Add(new[] { (float)p.x, (float)p.y });
                    break;
                case FvPointGroup g:
                    marks.AddRange(g.Points.Select(p => new[] { (float)p.x, (float)p.y }));
                    break;
                case FvLineSegment s:
                    marks.Add(Line(s.xs, s.ys, s.xe, s.ye));
                    break;
                case FvSearchResultGroup g:
                    foreach (FvSearchResult r in g.Results)
                    {
                        // A cross turned by the result's angle (counter-clockwise on screen), its
                        // longer arm pointing along the pattern's x axis.
                        double a = r.angle * Math.PI / 180, c = Math.Cos(a), s = -Math.Sin(a);
                        marks.Add(Line(r.x - 10 * c, r.y - 10 * s, r.x + 20 * c, r.y + 20 * s));
                        marks.Add(Line(r.x + 10 * s, r.y - 10 * c, r.x - 10 * s, r.y + 10 * c));
                    }
                    break;
                default:
                    return ErrData;
            }
            if (!overlays.TryGetValue(overlay, out List<Tuple<Color, float[]>> list))
            {
                overlays[overlay] = list = new List<Tuple<Color, float[]>>();
            }
            list.AddRange(marks.Select(m => Tuple.Create(PenColor, m)));
            Invalidate();
            return 0;
        }

        private static float[] Line(double xs, double ys, double xe, double ye)
        {
            return new[] { (float)xs, (float)ys, (float)xe, (float)ye };
        }

        /// <summary>Clears one overlay, or every overlay for -1.</summary>
        public void ClearOverlay(int overlay = -1)
        {
            if (overlay == -1)
            {
                overlays.Clear();
            }
            else
            {
                overlays.Remove(overlay);
            }
            Invalidate();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            float m = (float)magnification;
            e.Graphics.InterpolationMode = InterpolationMode.NearestNeighbor;
            e.Graphics.PixelOffsetMode = PixelOffsetMode.Half;
            if (picture != null)
            {
                e.Graphics.DrawImage(picture, 0, 0, picture.Width * m, picture.Height * m);
            }
            e.Graphics.PixelOffsetMode = PixelOffsetMode.Default;
            foreach (Tuple<Color, float[]> mark in overlays.Values.SelectMany(list => list))
            {
                float[] c = mark.Item2;
                if (c.Length == 4)
                {
                    using (var pen = new Pen(mark.Item1))
                    {
                        e.Graphics.DrawLine(pen, c[0] * m, c[1] * m, c[2] * m, c[3] * m);
                    }
                }
                else
                {
                    using (var brush = new SolidBrush(mark.Item1))
                    {
                        e.Graphics.FillRectangle(brush, c[0] * m, c[1] * m, Math.Max(1, m), Math.Max(1, m));
                    }
                }
            }
        }
    }
}
