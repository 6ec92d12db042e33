// Stand-in for the vision library's region control AxFvxROI.
using System;
using FvxStubs;

namespace AxFVXCOMROILib
{
    public class AxFvxROI : FvxControl
    {
        public AxFvxROI() : base(false)
        {
        }

        public bool UsePoint { get; set; } = true;
        public void SetRectangle(object rect) => throw new NotImplementedException();
        public void GetRectangle(object rect) => throw new NotImplementedException();
        public void GetPoint(object point) => throw new NotImplementedException();
        public int CheckRectangle() => throw new NotImplementedException();
        public int CheckPoint() => throw new NotImplementedException();
        public void MakeROIDialog(object image, out int result) => throw new NotImplementedException();
    }
}
