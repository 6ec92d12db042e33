// Stand-in for the vision library's pattern (FVXCOMPATTERNLib) and its ActiveX control
// AxFvxPattern: a gray pattern cut from an image, its centre mark and the mask of pixels that the
// search ignores.
using System;
using FvxStubs;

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
        private readonly FvxPattern pattern = new FvxPattern();

        public AxFvxPattern() : base(false)
        {
        }

        public object GetOcx() => pattern;

        public string LoadPattrenFileName { get; set; } = "";
        public string SavePattrenFileName { get; set; } = "";

        public void MakePattern(object image, object rect, object point) => throw new NotImplementedException();
        public void DefMask() => throw new NotImplementedException();
        public void Disp() => throw new NotImplementedException();
        public void Load() => throw new NotImplementedException();
        public void Save() => throw new NotImplementedException();
        public void GetCenterMarkOffset(out double x, out double y) => throw new NotImplementedException();
        public void GetPatternArea(object rect) => throw new NotImplementedException();
    }
}
