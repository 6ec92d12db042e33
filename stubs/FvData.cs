// Stand-in for the vision library's data objects (FVDATASLib): rectangles, points, line segments,
// point groups and search results that the forms hand to the controls.
using System.Collections.Generic;

namespace FVDATASLib
{
    public class FvRectangle
    {
        public double xs { get; set; }
        public double ys { get; set; }
        public double xe { get; set; }
        public double ye { get; set; }
    }

    public class FvPoint
    {
        public double x { get; set; }
        public double y { get; set; }
    }

    public class FvLineSegment
    {
        public double xs { get; set; }
        public double ys { get; set; }
        public double xe { get; set; }
        public double ye { get; set; }
    }

    public class FvPointGroup
    {
        internal readonly List<FvPoint> Points = new List<FvPoint>();

        public int Count => Points.Count;

        public FvPoint Item2(int index) => Points[index];

        /// <summary>-1 clears every point, another index that one point.</summary>
        public void Clear(int index)
        {
            if (index == -1)
            {
                Points.Clear();
            }
            else
            {
                Points.RemoveAt(index);
            }
        }
    }

    public class FvSearchResult
    {
        public double x { get; set; }
        public double y { get; set; }
        public double angle { get; set; }
        public double magnification { get; set; }
        public double score { get; set; }
        public double ess_score { get; set; }
    }

    public class FvSearchResultGroup
    {
        internal readonly List<FvSearchResult> Results = new List<FvSearchResult>();

        public int Count => Results.Count;

        public FvSearchResult Item2(int index) => Results[index];
    }

    public class FvEdgeResultGroup
    {
    }
}
