// Stand-in for the vision library's capture board control AxFvxVideo. There is no device: the
// board "opens" when its video settings file exists, and every grab gives a plain mid-gray
// 640x480 8-bit frame.
using System.IO;
using FvxStubs;
using FVXCOMIMAGELib;

namespace AxFVXCOMVIDEOLib
{
    public class AxFvxVideo : FvxControl
    {
        public const int ErrOpen = 1;
        public const int ErrNotOpen = 2;
        private bool opened;

        public AxFvxVideo() : base(false)
        {
        }

        public string VideoConfFile { get; set; } = "";

        public void OpenDevice()
        {
            if (!File.Exists(VideoConfFile))
            {
                Fail(ErrOpen, "Video settings file not found: " + VideoConfFile);
            }
            opened = true;
            Succeed();
        }

        public void ChangeImageSize(object image)
        {
            ((FvxImage)image).Set(640, 480, 8, FVXIMAGE_IMAGE_TYPE.FVXIMAGE_IM_GRAY, null);
        }

        public void GrabSync(object image)
        {
            if (!opened)
            {
                Fail(ErrNotOpen, "The device is not open");
            }
            var frame = (FvxImage)image;
            var pixels = new byte[frame.Width * frame.Height * frame.BytesPerPixel];
            for (int i = 0; i < pixels.Length; i++)
            {
                pixels[i] = 128;
            }
            frame.Set(frame.Width, frame.Height, frame.BitPerPixel, frame.ImageType, pixels);
            Succeed();
        }

        public void CloseDevice()
        {
            opened = false;
        }
    }
}
