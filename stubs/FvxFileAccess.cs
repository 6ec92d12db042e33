// Stand-in for the vision library's file access control AxFvxFileAccess: reads and writes
// uncompressed BMP files. An 8-bit gray BMP loads as an 8-bit gray image; any other BMP loads as
// 24-bit colour.
using System;
using System.IO;
using System.Linq;
using FvxStubs;
using FVXCOMIMAGELib;

namespace AxFVXCOMFILEACCESSLib
{
    public class AxFvxFileAccess : FvxControl
    {
        public const int ErrFileOpen = 1;
        public const int ErrFormat = 2;

        public AxFvxFileAccess() : base(false)
        {
        }

        public string FilePath { get; set; } = "";

        public void LoadBitmap(object image)
        {
            byte[] data;
            try
            {
                data = File.ReadAllBytes(FilePath);
            }
            catch (Exception e) when (e is IOException || e is UnauthorizedAccessException || e is ArgumentException)
            {
                Fail(ErrFileOpen, e.Message);
                return;
            }
            try
            {
                Decode(data, (FvxImage)image);
            }
            catch (Exception e) when (e is FormatException || e is IndexOutOfRangeException || e is ArgumentException)
            {
                Fail(ErrFormat, "Not a supported BMP file: " + FilePath);
            }
            Succeed();
        }

        public void SaveBitmap(object image)
        {
            try
            {
                File.WriteAllBytes(FilePath, Encode((FvxImage)image));
            }
            catch (Exception e) when (e is IOException || e is UnauthorizedAccessException || e is ArgumentException)
            {
                Fail(ErrFileOpen, e.Message);
            }
            Succeed();
        }

        private static void Decode(byte[] data, FvxImage image)
        {
            if (data.Length < 54 || data[0] != 'B' || data[1] != 'M')
            {
                throw new FormatException();
            }
            int offset = BitConverter.ToInt32(data, 10);
            int headerSize = BitConverter.ToInt32(data, 14);
            int width = BitConverter.ToInt32(data, 18);
            int rawHeight = BitConverter.ToInt32(data, 22);
            int bpp = BitConverter.ToInt16(data, 28);
            int compression = BitConverter.ToInt32(data, 30);
            int height = Math.Abs(rawHeight);
            if (width <= 0 || height == 0 || (compression != 0 && !(compression == 3 && bpp == 32))
                || (bpp != 8 && bpp != 24 && bpp != 32))
            {
                throw new FormatException();
            }
            int stride = (width * bpp + 31) / 32 * 4;
            if (offset + (long)stride * height > data.Length)
            {
                throw new FormatException();
            }
            byte[][] palette = null;
            if (bpp == 8)
            {
                int used = BitConverter.ToInt32(data, 46);
                palette = Enumerable.Range(0, used == 0 ? 256 : used)
                    .Select(i => data.Skip(14 + headerSize + 4 * i).Take(3).ToArray()).ToArray();
            }
            bool gray = palette != null && palette.All(c => c[0] == c[1] && c[1] == c[2]);
            int outBytes = gray ? 1 : 3;
            var pixels = new byte[width * height * outBytes];
            for (int y = 0; y < height; y++)
            {
                int row = offset + stride * (rawHeight > 0 ? height - 1 - y : y);
                for (int x = 0; x < width; x++)
                {
                    int target = (y * width + x) * outBytes;
                    if (gray)
                    {
                        pixels[target] = palette[data[row + x]][0];
                    }
                    else if (bpp == 8)
                    {
                        Array.Copy(palette[data[row + x]], 0, pixels, target, 3);
                    }
                    else
                    {
                        Array.Copy(data, row + x * bpp / 8, pixels, target, 3);
                    }
                }
            }
            image.Set(width, height, outBytes * 8,
                gray ? FVXIMAGE_IMAGE_TYPE.FVXIMAGE_IM_GRAY : FVXIMAGE_IMAGE_TYPE.FVXIMAGE_IM_COLOR, pixels);
        }

        private static byte[] Encode(FvxImage image)
        {
            int bytes = image.BytesPerPixel;
            int stride = (image.Width * bytes + 3) / 4 * 4;
            int paletteSize = bytes == 1 ? 1024 : 0;
            int offset = 54 + paletteSize;
            var data = new byte[offset + stride * image.Height];
            data[0] = (byte)'B';
            data[1] = (byte)'M';
            BitConverter.GetBytes(data.Length).CopyTo(data, 2);
            BitConverter.GetBytes(offset).CopyTo(data, 10);
            BitConverter.GetBytes(40).CopyTo(data, 14);
            BitConverter.GetBytes(image.Width).CopyTo(data, 18);
            BitConverter.GetBytes(image.Height).CopyTo(data, 22);
            BitConverter.GetBytes((short)1).CopyTo(data, 26);
            BitConverter.GetBytes((short)(bytes * 8)).CopyTo(data, 28);
            for (int i = 0; i < paletteSize / 4; i++)
            {
                data[54 + 4 * i] = data[55 + 4 * i] = data[56 + 4 * i] = (byte)i;
            }
            for (int y = 0; y < image.Height; y++)
            {
                Array.Copy(image.Pixels, y * image.Width * bytes, data,
                    offset + stride * (image.Height - 1 - y), image.Width * bytes);
            }
            return data;
        }
    }
}
