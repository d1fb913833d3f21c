/*
 * Blurs a RawImage with a separable Gaussian. Apply builds an integer-weighted kernel from the
 * radius, then runs a one-dimensional pass along one axis and a second pass along the other axis
 * on the result. The kernel, its width and its weight sum live in static fields shared by every
 * instance, and each Apply rebuilds them before the passes read them. Outputs near the ends of a
 * line are averaged over only the kernel taps that fall inside the line and renormalised by those
 * taps' weights.
 */
using System;
using System.Drawing;

namespace StarManager
{
    public class GaussianBlur
    {
        public GaussianBlur()
        {
            // Default radius of one pixel, which gives a kernel of length 7.
            radious = 1;
        }

        public GaussianBlur(float radious)
        {
            this.radious = radious;
        }

        /// <summary>
        /// Gaussian sigma in pixels; the kernel spans about five times this value.
        /// </summary>
        private float radious;

        #region Variables
        /// <summary>
        /// Sum of all kernel weights once MakeGaussianKernel has run; it normalises outputs that
        /// use the full kernel.
        /// </summary>
        private static int gaussCenter = 0;
        private static int gaussWidth = 0;
        private static float[] gaussKernel;

        /// <summary>
        /// Largest kernel length accepted; a radius of 50.2 or more exceeds it, and Apply then
        /// returns null.
        /// </summary>
        private static int gaussMaxKernelSize = 251;
        #endregion

        public float Radious
        {
            get { return radious; }
            set { radious = value; }
        }

        #region Core functions

        /// <summary>
        /// Builds an odd-length kernel of truncated integers. The length is radius*5+1, truncated
        /// and forced odd, and the tap i places from the centre is exp((h² − i²)/(2r²)), with h the
        /// half-width. A radius of 1 gives length 7, a centre of 90 and neighbours 54 and 12.
        /// </summary>
        private static bool MakeGaussianKernel(double radius)
        {
            gaussWidth = 0;

            // Example: radius 2.3 gives 12.5, truncated to 12, then raised to 13 by forcing the
            // length odd.
            uint uRadius = (uint)(radius * 5.0 + 1.0);

            // kernel size should be in the limits
            if (uRadius > gaussMaxKernelSize)
                return false;

            // force size to odd number
            uRadius |= 1;

            // create Gaussian kernel
            gaussWidth = (int)uRadius;
            if (gaussWidth == 0)
                return true;
            gaussKernel = new float[gaussWidth];

            // Now holds the half-width h, for example 3 for a length of 7.
            uRadius /= 2;

            uint i;
            int center2;
            double twoRsquare = 2.0 * radius * radius;
            double centerVal = Math.Exp(uRadius * uRadius / twoRsquare);
            // gaussCenter starts as the centre weight, and the loop adds each symmetric pair, so
            // it ends as the sum of all weights.
            gaussCenter = (int)centerVal;

            gaussKernel[(int)uRadius] = gaussCenter;

            for (i = 1; i <= uRadius; i++)
            {
                int dist = -(int)(i * i);
                center2 = (int)(centerVal * Math.Exp(dist / twoRsquare));
                gaussKernel[(int)(uRadius - i)] = center2;
                gaussKernel[(int)(uRadius + i)] = center2;
                gaussCenter += center2 + center2;
            }

            return true;
        }

        /// <summary>
        /// Process the filter on the specified image with ROI specification
        /// </summary>
        private static RawImage ApplyGaussian(RawImage imageData, System.Drawing.Rectangle rect, bool vertical)
        {
            Rectangle roi;
            // A rectangle of full width and height is treated as the whole image, whatever its X
            // and Y.
            if (rect.Width == imageData.Width && rect.Height == imageData.Height)
            {
                roi = new Rectangle(0, 0, imageData.Width, imageData.Height);
            }
            else
            {
                roi = rect;
            }

            // do nothing if kernel size is 1
            if (gaussWidth <= 1)
            {
                // A kernel of length 1 leaves values unchanged, so the region is only copied.
                return (RawImage)imageData.Clone(roi);
            }

            RawImage dstImg;
            if (rect.Width == imageData.Width && rect.Height == imageData.Height)
            {
                dstImg = (RawImage)imageData.Clone();
            }
            else
            {
                dstImg = (RawImage)imageData.Clone(rect);
            }

            uint wh = (uint)(gaussWidth / 2);
            int pixelOffset;
            int colorPlanes = dstImg.ColorPlanes;
            RawImage newImg = new RawImage(roi.Width, roi.Height, colorPlanes);
            if (newImg == null)
            {
                return null;
            }

            uint stack_height, stack_width, pixelSkip, pSkip, posSkip, pixelNew;
            if (vertical)
            {
                stack_height = (uint)newImg.Height;
                stack_width = (uint)newImg.Width;
                pixelSkip = (uint)colorPlanes;
                pSkip = (uint)colorPlanes;
                posSkip = (uint)(dstImg.Width * dstImg.ColorPlanes);
                pixelNew = (uint)(newImg.Width * dstImg.ColorPlanes);
            }
            else
            {
                stack_height = (uint)newImg.Width;
                stack_width = (uint)newImg.Height;
                pixelSkip = (uint)(dstImg.Width * dstImg.ColorPlanes);
                pSkip = (uint)(newImg.Width * dstImg.ColorPlanes);
                posSkip = (uint)colorPlanes;
                pixelNew = (uint)colorPlanes;
            }

            // The half-width is capped at half the line length, so the three loops below cover
            // each line exactly once.
            if (wh > stack_width / 2)
            {
                wh = stack_width / 2;
            }

            // do for each color plane
            uint loop = 0, loopNewImg = 0, yOffset, yOffsetNewImg;
            for (int color = 0; color < colorPlanes; color++)
            {
                yOffset = loop;
                yOffsetNewImg = loopNewImg;
                for (uint x = 0; x < stack_height; x++)
                {
                    int pixelOffsetNewImg = (int)yOffsetNewImg;
                    // Leading edge: the first wh outputs use only taps that land inside the line,
                    // starting at kernel index wh − z, and divide by those taps' weight sum.
                    for (uint z = 0; z < wh; z++)
                    {
                        uint t = (wh - z);
                        uint l = (uint)(z + wh); if (l > stack_width) l = stack_width;
                        float valX = 0;
                        float value = 0;
                        pixelOffset = (int)(yOffset);

                        for (uint s = 0; s < l; s++)
                        {
                            valX += gaussKernel[(int)(t)];
                            value += gaussKernel[(int)(t++)] * dstImg.Data[pixelOffset];
                            pixelOffset += (int)pixelSkip;
                        }
                        if (valX != 0)
                        {
                            value = value / valX;
                        }
                        else
                        {
                            value = 0;
                        }
                        newImg.Data[(int)(pixelOffsetNewImg)] = (float)value;
                        pixelOffsetNewImg += (int)pSkip;
                    }
                    // Interior: the full kernel is centred on z and the result is divided by the
                    // total weight gaussCenter.
                    for (uint z = (uint)(wh); z < stack_width - wh; z++)
                    {
                        uint s = 0;
                        float value = 0;
                        int down = (int)(z - wh);
                        uint o = (uint)(yOffset + down * pixelSkip);
                        for (uint t = (uint)down; t <= z + wh; t++)
                        {
                            value += gaussKernel[s++] * dstImg.Data[(int)(o)];
                            o += (uint)pixelSkip;
                        }
                        value = value / gaussCenter;
                        newImg.Data[(int)(pixelOffsetNewImg)] = (float)value;
                        pixelOffsetNewImg += (int)pSkip;
                    }
                    // Trailing edge: taps start at z − wh and stop at the end of the line, and the
                    // result is renormalised by the weights used.
                    for (uint z = (uint)(stack_width - wh); z < stack_width; z++)
                    {
                        uint t = 0;
                        uint s;
                        float valx = 0;
                        float value = 0;
                        int down = (int)(z - wh);
                        if (down < 0)
                        {
                            down = 0;
                        }
                        int l = (int)(yOffset + ((uint)down * pixelSkip));
                        for (s = (uint)down; s < stack_width; s++)
                        {
                            valx += gaussKernel[t];
                            value += gaussKernel[t++] * dstImg.Data[(int)(l)];
                            l += (int)pixelSkip;
                        }
                        if (valx != 0)
                        {
                            value = value / valx;
                        }
                        else
                        {
                            value = 0;
                        }
                        newImg.Data[(int)(pixelOffsetNewImg)] = (float)value;
                        pixelOffsetNewImg += (int)pSkip;
                    }
                    // Advances to the next line of this plane; loop moves the starting sample by
                    // one per plane, so planes stay separate in the interleaved data.
                    yOffset += posSkip;
                    yOffsetNewImg += pixelNew;
                }
                ++loop;
                ++loopNewImg;
            }

            // dispose old image
            dstImg.Dispose();

            return newImg;
        }

        #endregion

        #region Main functions

        /// <summary>
        /// Apply Gaussian blur to image
        /// </summary>
        public RawImage Apply(RawImage srcImg)
        {
            // Blurs the whole image.
            return Apply(srcImg, new Rectangle(0, 0, srcImg.Width, srcImg.Height));
        }

        /// <summary>
        /// Apply Gaussian blur to image with ROI specification
        /// </summary>
        public RawImage Apply(RawImage srcImg, Rectangle rect)
        {
            // check formula
            if (!MakeGaussianKernel((double)radious))
                return null;

            // apply vertical part of the filter, then horizontal part
            RawImage tmpImg = ApplyGaussian(srcImg, rect, true);
            // The first pass returns an image the size of the rectangle, so the second pass runs
            // over all of that result. A radius whose kernel is too long makes the method return
            // null before either pass.
            return ApplyGaussian(tmpImg, new Rectangle(0, 0, tmpImg.Width, tmpImg.Height), false);
        }

        #endregion
    }
}
