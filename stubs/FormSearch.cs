// Part of the stand-in for the vision library's shape search control (see FvxFormRotator.cs): the
// search. The pattern, turned by an angle and scaled, is compared with the image by normalized
// correlation over its unmasked pixels; a coarse search on reduced images finds candidates, which
// are refined level by level down to full size.
using System;
using System.Collections.Generic;
using System.Linq;
using FVDATASLib;
using FVXCOMIMAGELib;
using FVXCOMPATTERNLib;

namespace FVXCOMFORMROTATORLib
{
    public partial class FvxFormRotator
    {
        public const int ErrFlatPattern = 5007;
        public const int ErrNoPattern = 5030;
        public const int ErrImageDepth = 5034;
        private List<Level> patternLevels;
        private double centerX, centerY;
        private List<FvSearchResult> results = new List<FvSearchResult>();
        private Level lastImage;
        private int areaLeft, areaTop;

        /// <summary>A gray picture at one level of the pyramid; Ignored marks masked pattern pixels.</summary>
        private sealed class Level
        {
            internal int Width, Height;
            internal float[] Pixels;
            internal bool[] Ignored;

            /// <summary>Half the size, each pixel the mean of four; ignored where most of the four are.</summary>
            internal Level Half()
            {
                var half = new Level { Width = Width / 2, Height = Height / 2 };
                half.Pixels = new float[half.Width * half.Height];
                half.Ignored = new bool[half.Pixels.Length];
                for (int y = 0; y < half.Height; y++)
                {
                    for (int x = 0; x < half.Width; x++)
                    {
                        int i = 2 * y * Width + 2 * x;
                        int[] four = { i, i + 1, i + Width, i + Width + 1 };
                        half.Pixels[y * half.Width + x] = four.Sum(k => Pixels[k]) / 4;
                        half.Ignored[y * half.Width + x] = four.Count(k => Ignored[k]) > 2;
                    }
                }
                return half;
            }

            /// <summary>Sobel gradient magnitude in gray levels (a step of 100 gives 100); 0 on the border.</summary>
            internal float[] Gradient()
            {
                var g = new float[Pixels.Length];
                for (int y = 1; y < Height - 1; y++)
                {
                    for (int x = 1; x < Width - 1; x++)
                    {
                        int i = y * Width + x;
                        float gx = Pixels[i - Width + 1] + 2 * Pixels[i + 1] + Pixels[i + Width + 1] - Pixels[i - Width - 1] - 2 * Pixels[i - 1] - Pixels[i + Width - 1];
                        float gy = Pixels[i + Width - 1] + 2 * Pixels[i + Width] + Pixels[i + Width + 1] - Pixels[i - Width - 1] - 2 * Pixels[i - Width] - Pixels[i - Width + 1];
                        g[i] = (float)Math.Sqrt(gx * gx + gy * gy) / 4;
                    }
                }
                return g;
            }
        }

        /// <summary>The pattern's unmasked pixels placed around the centre mark for one angle and scale.</summary>
        private sealed class Template
        {
            internal int Count, MinX, MaxX, MinY, MaxY;
            internal int[] DX, DY, Offset;
            internal float[] W00, W10, W01, W11, Values;
            internal double Sum, Spread;
        }

        private sealed class Candidate
        {
            internal int X, Y;
            internal double Angle, Scale, Score;
        }

        public void SetPattern(object pIFvxPattern)
        {
            var pattern = pIFvxPattern as FvxPattern;
            if (pattern?.Pixels == null)
            {
                Fail(ErrNoPattern, "No pattern is registered");
            }
            var level = new Level
            {
                Width = pattern.Width,
                Height = pattern.Height,
                Pixels = pattern.Pixels.Select(p => (float)p).ToArray(),
                Ignored = (bool[])pattern.Mask.Clone(),
            };
            var used = level.Pixels.Where((p, i) => !level.Ignored[i]).ToList();
            if (used.Count < 2 || used.All(p => p == used[0]))
            {
                Fail(ErrFlatPattern, "The pattern is flat");
            }
            patternLevels = new List<Level> { level };
            while (Math.Min(level.Width, level.Height) >= 24 && patternLevels.Count < 5)
            {
                level = level.Half();
                patternLevels.Add(level);
            }
            centerX = pattern.CenterX;
            centerY = pattern.CenterY;
            errorCode = 0;
        }

        /// <summary>Searches the inspect area of an 8-bit gray image; count is the number of matches.</summary>
        public void Execute(object pIFvxImage, out int nCount)
        {
            var image = (FvxImage)pIFvxImage;
            if (patternLevels == null)
            {
                Fail(ErrNoPattern, "No pattern is set");
            }
            if (image.BitPerPixel != 8 || image.ImageType != FVXIMAGE_IMAGE_TYPE.FVXIMAGE_IM_GRAY)
            {
                Fail(ErrImageDepth, "The image is not 8-bit gray");
            }
            areaLeft = Clamp(InpArea_SX == -1 ? 0 : InpArea_SX, 0, image.Width);
            areaTop = Clamp(InpArea_SY == -1 ? 0 : InpArea_SY, 0, image.Height);
            int right = Clamp(InpArea_EX == -1 ? image.Width - 1 : InpArea_EX, -1, image.Width - 1);
            int bottom = Clamp(InpArea_EY == -1 ? image.Height - 1 : InpArea_EY, -1, image.Height - 1);
            var crop = new Level { Width = Math.Max(0, right - areaLeft + 1), Height = Math.Max(0, bottom - areaTop + 1) };
            crop.Pixels = new float[crop.Width * crop.Height];
            crop.Ignored = new bool[crop.Pixels.Length];
            for (int y = 0; y < crop.Height; y++)
            {
                for (int x = 0; x < crop.Width; x++)
                {
                    crop.Pixels[y * crop.Width + x] = image.Pixels[(areaTop + y) * image.Width + areaLeft + x];
                }
            }
            lastImage = crop;
            results = Search(crop);
            nCount = results.Count;
            errorCode = 0;
        }

        private static int Clamp(int value, int min, int max) => Math.Max(min, Math.Min(max, value));

        private List<FvSearchResult> Search(Level image)
        {
            var images = new List<Level> { image };
            while (images.Count < patternLevels.Count && images.Last().Width >= 2 && images.Last().Height >= 2)
            {
                images.Add(images.Last().Half());
            }
            int top = images.Count - 1;
            List<Candidate> candidates = Coarse(images[top], top, Math.Max(20, 4 * SearchNum));
            for (int level = top - 1; level >= 0; level--)
            {
                candidates = candidates.Select(c => Refine(images[level], level, c, true, AngleStep(level + 1), ScaleStep(level + 1), 2)).ToList();
            }
            candidates = candidates.Select(c => Refine(images[0], 0, c, false, AngleStep(0) / 2, ScaleStep(0) / 2, 1)).ToList();
            var found = new List<Candidate>();
            foreach (Candidate c in candidates.Where(c => c.Score * 100 >= ScoreThresh).OrderByDescending(c => c.Score))
            {
                double apart = Math.Min(patternLevels[0].Width, patternLevels[0].Height) * c.Scale / 2;
                if (found.Count < SearchNum && found.All(f => Math.Pow(f.X - c.X, 2) + Math.Pow(f.Y - c.Y, 2) >= apart * apart))
                {
                    found.Add(c);
                }
            }
            return found.Select(c => new FvSearchResult
            {
                x = c.X + areaLeft,
                y = c.Y + areaTop,
                angle = FullTurn ? AngleMin + ((c.Angle - AngleMin) % 360 + 360) % 360 : c.Angle,
                magnification = c.Scale * 100,
                score = c.Score * 100,
                ess_score = c.Score * 100,
            }).ToList();
        }

        /// <summary>Angle step in degrees at a level: one pixel's turn at the pattern's rim.</summary>
        private double AngleStep(int level) => Math.Min(30, 180 / Math.PI / Radius(level));

        private double ScaleStep(int level) => 1 / Radius(level);

        private double Radius(int level) => Math.Max(2, Math.Sqrt(Math.Pow(patternLevels[level].Width, 2) + Math.Pow(patternLevels[level].Height, 2)) / 2);

        /// <summary>Values from low to high about a step apart; a full turn does not repeat its end.</summary>
        private static IEnumerable<double> Steps(double low, double high, double step, bool fullTurn)
        {
            int n = Math.Max(1, (int)Math.Ceiling((high - low) / step));
            if (high <= low)
            {
                return new[] { low };
            }
            return Enumerable.Range(0, fullTurn ? n : n + 1).Select(i => low + i * (high - low) / n);
        }

        private bool FullTurn => AngleMax - AngleMin >= 360;

        private List<Candidate> Coarse(Level image, int level, int keep)
        {
            var best = new Candidate[image.Width * image.Height];
            foreach (double scale in Steps(ScaleMin / 100.0, ScaleMax / 100.0, ScaleStep(level), false))
            {
                foreach (double angle in Steps(AngleMin, AngleMax, AngleStep(level), FullTurn))
                {
                    Template t = Place(level, angle, scale, image.Width);
                    for (int y = -t.MinY; y < image.Height - t.MaxY; y++)
                    {
                        for (int x = -t.MinX; x < image.Width - t.MaxX; x++)
                        {
                            double score = Score(image, t, x, y);
                            int i = y * image.Width + x;
                            if (best[i] == null || score > best[i].Score)
                            {
                                best[i] = new Candidate { X = x, Y = y, Angle = angle, Scale = scale, Score = score };
                            }
                        }
                    }
                }
            }
            var picked = new List<Candidate>();
            double apart = Math.Max(1, Math.Min(patternLevels[level].Width, patternLevels[level].Height) / 4.0);
            foreach (Candidate c in best.Where(c => c != null && c.Score > 0).OrderByDescending(c => c.Score))
            {
                if (picked.Count == keep)
                {
                    break;
                }
                if (picked.All(p => Math.Pow(p.X - c.X, 2) + Math.Pow(p.Y - c.Y, 2) >= apart * apart))
                {
                    picked.Add(c);
                }
            }
            return picked;
        }

        /// <summary>
        /// The best pose near a candidate (found on the next coarser level when finer is set):
        /// positions within reach, angles and scales within a step.
        /// </summary>
        private Candidate Refine(Level image, int level, Candidate c, bool finer, double angleStep, double scaleStep, int reach)
        {
            int cx = finer ? 2 * c.X : c.X, cy = finer ? 2 * c.Y : c.Y;
            var best = new Candidate { X = cx, Y = cy, Angle = c.Angle, Scale = c.Scale, Score = double.MinValue };
            double fineAngle = Math.Min(AngleStep(level), angleStep / 2), fineScale = Math.Min(ScaleStep(level), scaleStep / 2);
            double lowAngle = c.Angle - angleStep, highAngle = c.Angle + angleStep;
            if (!FullTurn)
            {
                lowAngle = Math.Max(AngleMin, lowAngle);
                highAngle = Math.Min(AngleMax, highAngle);
            }
            foreach (double scale in Steps(Math.Max(ScaleMin / 100.0, c.Scale - scaleStep), Math.Min(ScaleMax / 100.0, c.Scale + scaleStep), fineScale, false))
            {
                foreach (double angle in Steps(lowAngle, highAngle, fineAngle, false))
                {
                    Template t = Place(level, angle, scale, image.Width);
                    for (int y = Math.Max(cy - reach, -t.MinY); y <= Math.Min(cy + reach + (finer ? 1 : 0), image.Height - t.MaxY - 1); y++)
                    {
                        for (int x = Math.Max(cx - reach, -t.MinX); x <= Math.Min(cx + reach + (finer ? 1 : 0), image.Width - t.MaxX - 1); x++)
                        {
                            double score = Score(image, t, x, y);
                            if (score > best.Score)
                            {
                                best = new Candidate { X = x, Y = y, Angle = angle, Scale = scale, Score = score };
                            }
                        }
                    }
                }
            }
            return best;
        }

        /// <summary>
        /// Places the pattern's unmasked pixels of a level around the centre mark, turned
        /// counter-clockwise as displayed and scaled, with bilinear weights for the image pixels.
        /// </summary>
        private Template Place(int level, double angle, double scale, int imageWidth)
        {
            Level p = patternLevels[level];
            double factor = 1 << level;
            double cx = (centerX + 0.5) / factor - 0.5, cy = (centerY + 0.5) / factor - 0.5;
            double cos = Math.Cos(angle * Math.PI / 180) * scale, sin = Math.Sin(angle * Math.PI / 180) * scale;
            var t = new Template();
            int n = p.Ignored.Count(i => !i);
            t.DX = new int[n];
            t.DY = new int[n];
            t.Offset = new int[n];
            t.W00 = new float[n];
            t.W10 = new float[n];
            t.W01 = new float[n];
            t.W11 = new float[n];
            t.Values = new float[n];
            double sum = 0, squares = 0;
            for (int i = 0, k = 0; i < p.Pixels.Length; i++)
            {
                if (p.Ignored[i])
                {
                    continue;
                }
                double u = i % p.Width - cx, v = i / p.Width - cy;
                double dx = u * cos + v * sin, dy = -u * sin + v * cos;
                int fx = (int)Math.Floor(dx), fy = (int)Math.Floor(dy);
                float ax = (float)(dx - fx), ay = (float)(dy - fy);
                t.DX[k] = fx;
                t.DY[k] = fy;
                t.Offset[k] = fy * imageWidth + fx;
                t.W00[k] = (1 - ax) * (1 - ay);
                t.W10[k] = ax * (1 - ay);
                t.W01[k] = (1 - ax) * ay;
                t.W11[k] = ax * ay;
                t.Values[k] = p.Pixels[i];
                sum += p.Pixels[i];
                squares += p.Pixels[i] * p.Pixels[i];
                k++;
            }
            t.Count = n;
            t.MinX = t.DX.Min();
            t.MaxX = t.DX.Max() + 1;
            t.MinY = t.DY.Min();
            t.MaxY = t.DY.Max() + 1;
            t.Sum = sum;
            t.Spread = squares - sum * sum / n;
            return t;
        }

        /// <summary>Normalized correlation of the placed pattern with the image, signed by Polarity.</summary>
        private double Score(Level image, Template t, int x, int y)
        {
            float[] px = image.Pixels;
            int w = image.Width, at = y * w + x;
            double si = 0, sii = 0, sti = 0;
            for (int k = 0; k < t.Count; k++)
            {
                int i = at + t.Offset[k];
                double v = t.W00[k] * px[i] + t.W10[k] * px[i + 1] + t.W01[k] * px[i + w] + t.W11[k] * px[i + w + 1];
                si += v;
                sii += v * v;
                sti += t.Values[k] * v;
            }
            double spread = sii - si * si / t.Count;
            if (spread <= 1e-6 || t.Spread <= 1e-6)
            {
                return 0;
            }
            double r = (sti - t.Sum * si / t.Count) / Math.Sqrt(t.Spread * spread);
            return Polarity == POLARITY_TYPE.SAME_TYPE ? r : Polarity == POLARITY_TYPE.REVERSE_TYPE ? -r : Math.Abs(r);
        }

        public void GetResult(int nIndexNo, object pIFvResult)
        {
            var group = (FvSearchResultGroup)pIFvResult;
            group.Results.Clear();
            group.Results.AddRange(results);
        }

        /// <summary>The edge threshold: EdgeThreshold, or for -1 half the pattern's strongest edge.</summary>
        private float Threshold(float[] patternGradient)
        {
            Level p = patternLevels[0];
            return EdgeThreshold >= 0 ? EdgeThreshold : Math.Max(1, patternGradient.Where((g, i) => !p.Ignored[i]).Max() / 2);
        }

        /// <summary>The pattern's edge points, in pattern coordinates.</summary>
        public void GetMatchingEdge(object pPoints)
        {
            var points = (FvPointGroup)pPoints;
            points.Clear(-1);
            if (patternLevels == null)
            {
                Fail(ErrNoPattern, "No pattern is set");
            }
            points.Points.AddRange(PatternEdges().Select(e => new FvPoint { x = e.Item1, y = e.Item2 }));
        }

        private List<Tuple<int, int>> PatternEdges()
        {
            Level p = patternLevels[0];
            float[] g = p.Gradient();
            float threshold = Threshold(g);
            return Enumerable.Range(0, g.Length).Where(i => !p.Ignored[i] && g[i] >= threshold)
                .Select(i => Tuple.Create(i % p.Width, i / p.Width)).ToList();
        }

        /// <summary>
        /// The image's edge points along the last search's matches, relative to the inspect area's
        /// start: those within a pixel of where the pattern's edges land.
        /// </summary>
        public void GetDetailedEdge(object pPoints)
        {
            var points = (FvPointGroup)pPoints;
            points.Clear(-1);
            if (patternLevels == null || lastImage == null)
            {
                return;
            }
            float[] g = lastImage.Gradient();
            float threshold = Threshold(patternLevels[0].Gradient());
            var near = new bool[g.Length];
            foreach (FvSearchResult r in results)
            {
                double cos = Math.Cos(r.angle * Math.PI / 180) * r.magnification / 100, sin = Math.Sin(r.angle * Math.PI / 180) * r.magnification / 100;
                foreach (Tuple<int, int> e in PatternEdges())
                {
                    double u = e.Item1 - centerX, v = e.Item2 - centerY;
                    int x = (int)Math.Round(r.x - areaLeft + u * cos + v * sin), y = (int)Math.Round(r.y - areaTop - u * sin + v * cos);
                    for (int yy = Math.Max(0, y - 1); yy <= Math.Min(lastImage.Height - 1, y + 1); yy++)
                    {
                        for (int xx = Math.Max(0, x - 1); xx <= Math.Min(lastImage.Width - 1, x + 1); xx++)
                        {
                            near[yy * lastImage.Width + xx] = true;
                        }
                    }
                }
            }
            points.Points.AddRange(Enumerable.Range(0, g.Length).Where(i => near[i] && g[i] >= threshold)
                .Select(i => new FvPoint { x = i % lastImage.Width, y = i / lastImage.Width }));
        }
    }
}
