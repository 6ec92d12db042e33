// Stand-in for the vision library's pattern (FVXCOMPATTERNLib) and its ActiveX control
// AxFvxPattern: a gray pattern cut from an image, its centre mark and the mask of pixels that the
// search ignores; a mask dialog, a pattern window, and .pat files in this stand-in's own format.
using System;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using AxFVXCOMDISPLAYEXLib;
using FVDATASLib;
using FvxStubs;
using FVXCOMIMAGELib;

namespace FVXCOMPATTERNLib
{
    /// <summary>The pattern object that AxFvxPattern hands to the rotator and the display.</summary>
    public class FvxPattern
    {
        internal int Left, Top, Width, Height;
        internal double CenterX, CenterY;
        internal byte[] Pixels;
        internal bool[] Mask;
    }
}

namespace AxFVXCOMPATTERNLib
{
    using FVXCOMPATTERNLib;

    public class AxFvxPattern : FvxControl
    {
        public const int ErrImageType = 9502;
        public const int ErrParameter = 9505;
        public const int ErrPath = 9531;
        public const int ErrNoPattern = 9533;
        private const string Magic = "FVPAT1";
        private readonly FvxPattern pattern = new FvxPattern();
        private PictureDialog window;

        public AxFvxPattern() : base(false)
        {
        }

        public object GetOcx() => pattern;

        public string LoadPattrenFileName { get; set; } = "";
        public string SavePattrenFileName { get; set; } = "";

        /// <summary>Cuts the rectangle (corners inclusive) from an 8-bit gray image; the point becomes the centre mark.</summary>
        public void MakePattern(object image, object rect, object point)
        {
            var source = (FvxImage)image;
            var r = (FvRectangle)rect;
            var p = (FvPoint)point;
            int left = (int)Math.Round(Math.Min(r.xs, r.xe)), top = (int)Math.Round(Math.Min(r.ys, r.ye));
            int width = (int)Math.Round(Math.Abs(r.xe - r.xs)) + 1, height = (int)Math.Round(Math.Abs(r.ye - r.ys)) + 1;
            if (source.BitPerPixel != 8 || source.ImageType != FVXIMAGE_IMAGE_TYPE.FVXIMAGE_IM_GRAY)
            {
                Fail(ErrImageType, "The image is not 8-bit gray");
            }
            if (left < 0 || top < 0 || left + width > source.Width || top + height > source.Height || width < 2 || height < 2)
            {
                Fail(ErrParameter, "The rectangle is not inside the image");
            }
            var pixels = new byte[width * height];
            for (int y = 0; y < height; y++)
            {
                Array.Copy(source.Pixels, (top + y) * source.Width + left, pixels, y * width, width);
            }
            Set(left, top, width, height, p.x - left, p.y - top, pixels, new bool[width * height]);
            Succeed();
        }

        private void Set(int left, int top, int width, int height, double centerX, double centerY, byte[] pixels, bool[] mask)
        {
            pattern.Left = left;
            pattern.Top = top;
            pattern.Width = width;
            pattern.Height = height;
            pattern.CenterX = centerX;
            pattern.CenterY = centerY;
            pattern.Pixels = pixels;
            pattern.Mask = mask;
            if (window != null && !window.IsDisposed)
            {
                window.Close();
            }
        }

        private Bitmap Picture() => AxFvxDisplayEx.Render(pattern.Width, pattern.Height, 1, pattern.Pixels);

        private int Zoom() => Math.Max(1, Math.Min(8, 320 / Math.Max(pattern.Width, pattern.Height)));

        /// <summary>
        /// A modal dialog on the pattern: the left button paints pixels that the search ignores, the
        /// right button erases them; OK keeps the mask, Cancel drops the changes.
        /// </summary>
        public void DefMask()
        {
            if (pattern.Pixels == null)
            {
                return;
            }
            bool[] mask = (bool[])pattern.Mask.Clone();
            using (var dialog = new PictureDialog("マスク設定", Picture(), Zoom(), true))
            {
                dialog.Hint.Text = "左ボタンでマスクを塗り、右ボタンで消します。";
                MouseButtons held = MouseButtons.None;
                dialog.PictureMouse += (button, kind, p) =>
                {
                    held = kind == "up" ? MouseButtons.None : kind == "down" ? button : held;
                    if (held == MouseButtons.None || kind == "up")
                    {
                        return;
                    }
                    for (int y = Math.Max(0, p.Y - 1); y <= Math.Min(pattern.Height - 1, p.Y + 1); y++)
                    {
                        for (int x = Math.Max(0, p.X - 1); x <= Math.Min(pattern.Width - 1, p.X + 1); x++)
                        {
                            mask[y * pattern.Width + x] = held == MouseButtons.Left;
                        }
                    }
                    dialog.Canvas.Invalidate();
                };
                dialog.PaintOver += g => PaintMask(g, mask, dialog.Zoom);
                if (dialog.ShowDialog() == DialogResult.OK)
                {
                    pattern.Mask = mask;
                }
            }
        }

        private void PaintMask(Graphics g, bool[] mask, int zoom)
        {
            using (var brush = new SolidBrush(Color.FromArgb(140, Color.Red)))
            {
                for (int i = 0; i < mask.Length; i++)
                {
                    if (mask[i])
                    {
                        g.FillRectangle(brush, i % pattern.Width * zoom, i / pattern.Width * zoom, zoom, zoom);
                    }
                }
            }
        }

        /// <summary>Shows the pattern, its mask and its centre mark in a window.</summary>
        public void Disp()
        {
            if (pattern.Pixels == null)
            {
                return;
            }
            if (window != null && !window.IsDisposed)
            {
                window.Close();
            }
            window = new PictureDialog("パターン表示", Picture(), Zoom(), false);
            window.Hint.Text = string.Format("{0} x {1}  中心マーク ({2:0.0}, {3:0.0})", pattern.Width, pattern.Height, pattern.CenterX, pattern.CenterY);
            PictureDialog shown = window;
            shown.PaintOver += g =>
            {
                PaintMask(g, pattern.Mask, shown.Zoom);
                float x = (float)((pattern.CenterX + 0.5) * shown.Zoom), y = (float)((pattern.CenterY + 0.5) * shown.Zoom);
                g.DrawLine(Pens.Lime, x - 6, y, x + 6, y);
                g.DrawLine(Pens.Lime, x, y - 6, x, y + 6);
            };
            shown.Show();
        }

        public void Save()
        {
            if (pattern.Pixels == null)
            {
                Fail(ErrNoPattern, "No pattern is registered");
            }
            try
            {
                using (var writer = new BinaryWriter(File.Create(SavePattrenFileName)))
                {
                    writer.Write(Magic);
                    foreach (int value in new[] { pattern.Left, pattern.Top, pattern.Width, pattern.Height })
                    {
                        writer.Write(value);
                    }
                    writer.Write(pattern.CenterX);
                    writer.Write(pattern.CenterY);
                    writer.Write(pattern.Pixels);
                    writer.Write(pattern.Mask.Select(m => m ? (byte)1 : (byte)0).ToArray());
                }
            }
            catch (Exception e) when (e is IOException || e is UnauthorizedAccessException || e is ArgumentException)
            {
                Fail(ErrPath, e.Message);
            }
            Succeed();
        }

        public void Load()
        {
            try
            {
                using (var reader = new BinaryReader(File.OpenRead(LoadPattrenFileName)))
                {
                    if (reader.ReadString() != Magic)
                    {
                        throw new InvalidDataException();
                    }
                    int left = reader.ReadInt32(), top = reader.ReadInt32(), width = reader.ReadInt32(), height = reader.ReadInt32();
                    double centerX = reader.ReadDouble(), centerY = reader.ReadDouble();
                    if (width < 2 || height < 2 || (long)width * height * 2 != reader.BaseStream.Length - reader.BaseStream.Position)
                    {
                        throw new InvalidDataException();
                    }
                    byte[] pixels = reader.ReadBytes(width * height);
                    bool[] mask = reader.ReadBytes(width * height).Select(m => m != 0).ToArray();
                    Set(left, top, width, height, centerX, centerY, pixels, mask);
                }
            }
            catch (Exception e) when (e is IOException || e is InvalidDataException || e is UnauthorizedAccessException || e is ArgumentException)
            {
                Fail(ErrPath, e.Message);
            }
            Succeed();
        }

        public void GetCenterMarkOffset(out double x, out double y)
        {
            x = pattern.CenterX;
            y = pattern.CenterY;
        }

        /// <summary>Where the pattern was cut from, corners inclusive.</summary>
        public void GetPatternArea(object rect)
        {
            var r = (FvRectangle)rect;
            r.xs = pattern.Left;
            r.ys = pattern.Top;
            r.xe = pattern.Left + pattern.Width - 1;
            r.ye = pattern.Top + pattern.Height - 1;
        }
    }
}
