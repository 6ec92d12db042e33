// Stand-in for the vision library's image (FVXCOMIMAGELib) and its ActiveX control AxFvxImage: one
// image held in memory, 8-bit gray or 24-bit colour, rows top-down.
using FvxStubs;

namespace FVXCOMIMAGELib
{
    public enum FVXIMAGE_IMAGE_TYPE
    {
        FVXIMAGE_IM_GRAY = 0,
        FVXIMAGE_IM_COLOR = 1,
    }

    /// <summary>The image object that AxFvxImage hands to the other controls through GetOcx.</summary>
    public class FvxImage
    {
        public int BitPerPixel { get; private set; } = 8;
        public FVXIMAGE_IMAGE_TYPE ImageType { get; private set; } = FVXIMAGE_IMAGE_TYPE.FVXIMAGE_IM_GRAY;
        public int Width { get; private set; } = 512;
        public int Height { get; private set; } = 480;
        internal byte[] Pixels { get; private set; } = new byte[512 * 480];

        internal int BytesPerPixel => BitPerPixel / 8;

        /// <summary>Replaces the image; a null pixel array gives a blank image of that form.</summary>
        internal void Set(int width, int height, int bitPerPixel, FVXIMAGE_IMAGE_TYPE type, byte[] pixels)
        {
            Width = width;
            Height = height;
            BitPerPixel = bitPerPixel;
            ImageType = type;
            Pixels = pixels ?? new byte[width * height * (bitPerPixel / 8)];
        }
    }
}

namespace AxFVXCOMIMAGELib
{
    using FVXCOMIMAGELib;

    public class AxFvxImage : FvxControl
    {
        private readonly FvxImage image = new FvxImage();

        public AxFvxImage() : base(false)
        {
        }

        public object GetOcx() => image;

        public int BitPerPixel
        {
            get => image.BitPerPixel;
            set => image.Set(image.Width, image.Height, value, image.ImageType, null);
        }

        public FVXIMAGE_IMAGE_TYPE ImageType
        {
            get => image.ImageType;
            set => image.Set(image.Width, image.Height, image.BitPerPixel, value, null);
        }

        public int ImageWidth
        {
            get => image.Width;
            set => image.Set(value, image.Height, image.BitPerPixel, image.ImageType, null);
        }

        public int ImageHeight
        {
            get => image.Height;
            set => image.Set(image.Width, value, image.BitPerPixel, image.ImageType, null);
        }
    }
}
