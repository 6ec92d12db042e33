// Stand-in for the vision library's performance counter control: milliseconds between
// StartCount and StopCount.
using System.Diagnostics;
using FvxStubs;

namespace AxFVXCOMPERFORMANCECOUNTERLib
{
    public class AxFvxPerformanceCounter : FvxControl
    {
        private readonly Stopwatch watch = new Stopwatch();

        public AxFvxPerformanceCounter() : base(false)
        {
        }

        public void StartCount()
        {
            watch.Restart();
        }

        public void StopCount(out double milliseconds)
        {
            watch.Stop();
            milliseconds = watch.Elapsed.TotalMilliseconds;
        }
    }
}
