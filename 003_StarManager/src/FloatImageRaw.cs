/*
 * Holds an image as a flat array of floats with the planes of each pixel interleaved, so a sample
 * sits at row * stride + col * colorPlanes + plane. Beside the pixels it keeps per-plane sum,
 * mean, min, max and standard deviation. The constructors and the From* methods each rebuild the
 * buffer and the statistics from a Bitmap, another instance, a RawImage or a 2-D array. Bitmap
 * input is scaled from bytes to 0..1, and ToBitmap scales back and clamps. The arithmetic,
 * stretch, gamma and contrast methods change pixels in place without recomputing the statistics,
 * so GetInfo must run before they are read again; StdDevHist calls it itself.
 */
using System;
using System.Drawing.Imaging;
using System.Drawing;

namespace StarManager
{
    public class FloatImageRaw : ICloneable
    {
        protected float[] imageData;	//intensity data
        /// <summary>
        /// Output of DeBayerRGB, kept between calls and reused while its size matches this image.
        /// </summary>
        private FloatImageRaw deBayeredImage;
        protected int width, height;
        /// <summary>
        /// Number of floats in imageData, which is height * stride, not the pixel count.
        /// </summary>
        protected int count;
        protected int colorPlanes;
        /// <summary>
        /// Floats per row; InitData, FromBitmap, ToGray and FromMaximArray set it to width *
        /// colorPlanes, while the copy methods take it from their source.
        /// </summary>
        protected int stride;
        /// <summary>
        /// Per-plane statistics arrays with one entry per color plane; they describe the pixels as
        /// of the last method that recomputed them.
        /// </summary>
        protected float[] sumVal;
        protected float[] minVal;
        protected float[] maxVal;
        protected float[] aveVal, stdVal;

        public FloatImageRaw()
        {
        }

        /// <summary>
        /// Allocates a zeroed image with three planes.
        /// </summary>
        public FloatImageRaw(int width, int height)
        {
            InitData(width, height, 3);
        }

        /// <summary>
        /// Allocates a zeroed image with the given number of planes.
        /// </summary>
        public FloatImageRaw(int width, int height, int colorplanes)
        {
            InitData(width, height, colorplanes);
        }

        public FloatImageRaw(Bitmap srcImg)
        {
            FromBitmap(srcImg);
        }

        public FloatImageRaw(FloatImageRaw srcImg)
        {
            FromFloatImageRaw(srcImg);
        }

        public FloatImageRaw(RawImage srcImg)
        {
            FromRawImage(srcImg);
        }

        public int Width
        {
            get { return width; }
        }

        public int Height
        {
            get { return height; }
        }

        // Gets the Color Planes
        public int ColorPlanes
        {
            get { return colorPlanes; }
        }

        public int Stride
        {
            get { return stride; }
        }

        public float[] Sum
        {
            get { return sumVal; }
            set { sumVal = value; }
        }

        public float[] Mean
        {
            get { return aveVal; }
            set { aveVal = value; }
        }

        public float[] Min
        {
            get { return minVal; }
        }

        public float[] Max
        {
            get { return maxVal; }
        }

        public float[] StdDev
        {
            get { return stdVal; }
        }

        // Gets imade data
        public float[] Data
        {
            // Returns the live buffer, not a copy, so writes through it change this image without
            // updating the statistics.
            get { return imageData; }
        }

        public FloatImageRaw Debayered
        {
            // Null until DeBayerRGB has run at least once.
            get { return deBayeredImage; }
        }

        #region Public methods

        /// <summary>
        /// Only drops the pixel buffer reference; size, stride and the statistics arrays stay.
        /// InitData and the From* methods call it before they reallocate.
        /// </summary>
        public void Dispose()
        {
            imageData = null;
        }

        // Cloning of the object
        public object Clone()
        {
            // create new image object
            FloatImageRaw newImage = new FloatImageRaw();

            // Pixels are copied element by element, but the statistics arrays below are assigned
            // by reference, so the clone and this image share them and a later GetInfo on either
            // changes both.
            newImage.imageData = new float[count];
            newImage.width = width;
            newImage.height = height;
            newImage.colorPlanes = colorPlanes;
            newImage.stride = stride;
            newImage.count = count;
            newImage.aveVal = aveVal;
            newImage.maxVal = maxVal;
            newImage.minVal = minVal;
            newImage.stdVal = stdVal;
            newImage.sumVal = sumVal;

            for (int i = 0; i < count; i++)
            {
                newImage.imageData[i] = imageData[i];
            }
            
            // return new image object
            return newImage;
        }
        // Cloning of the object
        public object Clone(Rectangle rect)
        {
            // Returns null when the rectangle starts at or past the right or bottom edge, or
            // extends beyond either of them.
            if (rect.X >= width || rect.Y >= height || rect.X + rect.Width > width || rect.Y + rect.Height > height)
            {
                return null;
            }

            // create new image object
            FloatImageRaw newImage = new FloatImageRaw(rect.Width, rect.Height, colorPlanes);

            // sqr accumulates the per-plane sums of squares needed for the deviation computed
            // after the copy.
            float val; float[] sqr = new float[colorPlanes];
            int pos, row, col;
            int i;
            for (i = 0; i < colorPlanes; i++)
            {
                newImage.sumVal[i] = 0;
                newImage.aveVal[i] = 0;
                newImage.minVal[i] = float.MaxValue;
                newImage.maxVal[i] = 0;
            }

            row = rect.Y;
            int rowEnd = rect.Y + rect.Height;
            int j, k;
            pos = 0;
            for (; row < rowEnd; row++)
            {
                // k starts at the first sample of the rectangle in this source row, while pos runs
                // on without gaps because the new image's stride is rect.Width * colorPlanes. For
                // rect.X = 2 on a 10-pixel, three-plane image, row 1 starts at k = 30 + 6 = 36.
                k = row * stride + rect.X * colorPlanes;
                for (col = 0; col < rect.Width; col++)
                {
                    for (j = 0; j < colorPlanes;)
                    {
                        val = imageData[k];

                        newImage.imageData[pos] = val;

                        sqr[j] += val * val;
                        // calculate maximum value for channel
                        if (val > newImage.maxVal[j])
                        {
                            newImage.maxVal[j] = val;
                        }
                        // calculate minimum value for channel
                        if (val < newImage.minVal[j])
                        {
                            newImage.minVal[j] = val;
                        }
                        newImage.sumVal[j] += val;
                        ++j;
                        ++pos;
                        ++k;
                    }
                }
            }

            for (i = 0; i < newImage.colorPlanes; i++)
            {
                newImage.aveVal[i] = newImage.sumVal[i] / (rect.Width * rect.Height);
                // Population deviation computed as sqrt(n*Σx² − (Σx)²)/n; for example, samples 0
                // and 1 give sqrt(2*1 − 1)/2 = 0.5.
                newImage.stdVal[i] = (float)Math.Sqrt((rect.Width * rect.Height) * sqr[i] - newImage.sumVal[i] * newImage.sumVal[i]) / (rect.Width * rect.Height);
            }

            // return new image object
            return newImage;
        }

        /// <summary>
        /// Zeroes every sample and every statistic, keeping the size and plane count.
        /// </summary>
        public void Clean()
        {
            int i;
            for (i = 0; i < count; i++)
            {
                imageData[i]=0;
            }
            for (i = 0; i < colorPlanes; i++)
            {
                minVal[i] = 0;
                maxVal[i] = 0;
                aveVal[i] = 0;
                stdVal[i] = 0;
                sumVal[i] = 0;
            }
        }

        // Convert to Bitmap
        public Bitmap ToBitmap()
        {
            unsafe
            {
                // Output is 24 bits per pixel, with each pixel's samples written to its bytes in
                // plane order, the same order in which FromBitmap reads them.
                Bitmap dst = new Bitmap(width, height, PixelFormat.Format24bppRgb);
                BitmapData dstData = dst.LockBits(
                    new Rectangle(0, 0, width, height),
                    ImageLockMode.ReadWrite, PixelFormat.Format24bppRgb);

                byte* dst8 = (byte*)dstData.Scan0.ToPointer();

                // offset
                int dstOffset = dstData.Stride - width*3;

                int i, j, k;
                int pos = 0;
                float val;

                // do the job
                for (i = 0; i < height; i++)
                {
                    for (j = 0; j < width; j++)
                    {
                        val = 0;
                        for (k = 0; k < colorPlanes; k++)
                        {
                            // Each 0..1 sample is scaled to 0..255, clamped, then truncated, so
                            // 0.5 becomes 127 and out-of-range values saturate at 0 or 255.
                            val = imageData[pos++];
                            *(dst8++) = (byte)Math.Max(0, Math.Min(255, 255 * val));
                        }
                        // A one-plane image repeats its value into the remaining bytes of the
                        // pixel, which gives a gray bitmap.
                        for (; k < 3; k++)
                        {
                            *(dst8++) = (byte)Math.Max(0, Math.Min(255, 255 * val));
                        }
                    }
                    dst8 += dstOffset;
                }
                dst.UnlockBits(dstData);
                return dst;
            }
        }

        /// <summary>
        /// Replaces the image with one plane holding the mean of each pixel's planes, then rebuilds
        /// every statistic for that single plane. A pixel (0.2, 0.4, 0.9) becomes 0.5.
        /// </summary>
        public void ToGray()
        {
            float val;

            int j, k = 0;

            int size = width * height;
            float[] tmpData = new float[width * height];

            minVal=null;
            minVal=new float[1];
            maxVal=null;
            maxVal=new float[1];
            aveVal=null;
            aveVal=new float[1];
            stdVal=null;
            stdVal=new float[1];
            sumVal=null;
            sumVal=new float[1];
            sumVal[0] = 0;
            aveVal[0] = 0;
            maxVal[0] = 0;
            // The starting minimum of 255 is replaced by the first smaller sample.
            minVal[0] = 255;

            float sqr = 0;
            int i = 0;
            int l=0;

            for (i = 0; i < size; )
            {
                val = 0;
                for (j = 0; j < colorPlanes; j++, l++)
                {
                    val += imageData[l];
                }
                val /= colorPlanes;

                tmpData[k] = val;

                sqr += val*val;
                // calculate maximum value for channel
                if (val > maxVal[0])
                {
                    maxVal[0] = val;
                }
                // calculate minimum value for channel
                if (val < minVal[0])
                {
                    minVal[0] = val;
                }
                sumVal[0] += val;
                i++;
                k++;
            }
            // The layout fields change only after the loop, because the loop still reads the old
            // interleaved buffer.
            colorPlanes = 1;
            count = size;
            imageData = null;
            imageData = tmpData;
            stride = width;

            aveVal[0] = sumVal[0]/count;
            stdVal[0] = (float)Math.Sqrt(count * sqr - sumVal[0] * sumVal[0]) / count;
            return;
        }

        #region initialization methods

        /// <summary>
        /// Loads any bitmap as three planes by locking it as 24 bits per pixel. Each byte is
        /// divided by 255 to give a 0..1 sample, and the statistics are gathered in the same pass.
        /// </summary>
        public unsafe void FromBitmap(Bitmap srcImg)
        {
            Dispose();
            colorPlanes = 3;
            stride = srcImg.Width * colorPlanes;
            count = srcImg.Height * stride;
            width = srcImg.Width;
            height = srcImg.Height;
            imageData = new float[count];
            minVal = new float[colorPlanes];
            maxVal = new float[colorPlanes];
            aveVal = new float[colorPlanes];
            stdVal = new float[colorPlanes];
            sumVal = new float[colorPlanes];

            // Init
            int i,j,k;
            for (k = 0; k < colorPlanes; k++)
            {
                sumVal[k] = 0;
                aveVal[k] = 0;
                maxVal[k] = 0;
                minVal[k] = 255;
            }

            byte* ptr;
            BitmapData iData = srcImg.LockBits(new Rectangle(0, 0, width, height), ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb);
            float[] sqr = new float[colorPlanes];
            int row, col;
            float val;

            // Padding bytes of the locked bitmap rows, skipped at the end of each row.
            int dstOffset = iData.Stride - width * 3;

            ptr = (byte*)iData.Scan0.ToPointer();
            for (row = 0, k = 0; row < height; row++)
            {
                for (col = 0; col < width; col++)
                {
                    for (i = 0; i < colorPlanes;)
                    {
                        val = ptr[i] / 255f;

                        imageData[k] = val;

                        sqr[i] += val * val;
                        // calculate maximum value for channel
                        if (val > maxVal[i])
                        {
                            maxVal[i] = val;
                        }
                        // calculate minimum value for channel
                        if (val < minVal[i])
                        {
                            minVal[i] = val;
                        }
                        sumVal[i] += val;
                        ++i;
                        ++k;
                    }
                    // Moves to the next three-byte pixel; the planes were read as offsets 0..2
                    // from ptr.
                    ptr += 3;
                }
                ptr += dstOffset;
            }
            // unlock source image
            srcImg.UnlockBits(iData);
            for (j = 0; j < 3; j++)
            {
                // Mean and deviation are taken over width*height pixels of each of the three
                // planes.
                aveVal[j] = sumVal[j] / (width * height);
                stdVal[j] = (float)Math.Sqrt((width * height) * sqr[j] - sumVal[j] * sumVal[j]) / (width * height);
            }
        }

        /// <summary>
        /// Deep copy of another instance's layout and pixels; the statistics are recomputed from
        /// the copied pixels, not copied across.
        /// </summary>
        public void FromFloatImageRaw(FloatImageRaw srcImg)
        {
            Dispose();
            stride = srcImg.stride;
            colorPlanes = srcImg.colorPlanes;
            count = srcImg.count;
            width = srcImg.Width;
            height = srcImg.Height;
            imageData = new float[count];
            minVal = new float[colorPlanes];
            maxVal = new float[colorPlanes];
            aveVal = new float[colorPlanes];
            stdVal = new float[colorPlanes];
            sumVal = new float[colorPlanes];

            // Init
            int i, j;
            for (j = 0; j < srcImg.colorPlanes; j++)
            {
                sumVal[j] = 0;
                aveVal[j] = 0;
                maxVal[j] = 0;
                minVal[j] = 65535;
            }

            float[] sqr = new float[colorPlanes];
            int row;
            float val;
            i = 0;
            // Reads width*height*colorPlanes samples in sequence, which equals count when the
            // source's stride is width * colorPlanes.
            for (row=0; row<width * height; row++)
            {
                for (j = 0; j < colorPlanes;)
                {
                    val = srcImg.imageData[i];

                    imageData[i] = val;

                    sqr[j] += val * val;
                    // calculate maximum value for channel
                    if (val > maxVal[j])
                    {
                        maxVal[j] = val;
                    }
                    // calculate minimum value for channel
                    if (val < minVal[j])
                    {
                        minVal[j] = val;
                    }
                    sumVal[j] += val;
                    ++j;
                    ++i;
                }
            }
            for (i = 0; i < srcImg.colorPlanes; i++)
            {
                aveVal[i] = sumVal[i] / (width * height);
                stdVal[i] = (float)Math.Sqrt((width * height) * sqr[i] - sumVal[i] * sumVal[i]) / (width * height);
            }
        }

        /// <summary>
        /// Loads a single-plane image from a 2-D array indexed [x, y]. The first dimension becomes
        /// the width, and samples are stored row by row, so data[3, 1] of a 10-wide array lands at
        /// index 13.
        /// </summary>
        public void FromMaximArray(ref float[,] data)
        {
            Dispose();
            width = data.GetLength(0);
            height = data.GetLength(1);
            colorPlanes = 1;
            stride = width;
            count = width * height;
            minVal = new float[colorPlanes];
            maxVal = new float[colorPlanes];
            aveVal = new float[colorPlanes];
            stdVal = new float[colorPlanes];
            sumVal = new float[colorPlanes];
            imageData = new float[count];

            // Init
            sumVal[0] = 0;
            aveVal[0] = 0;
            maxVal[0] = 0;
            minVal[0] = float.MaxValue;

            float sqr = 0;
            float val;

            int x, y;
            for (y = 0; y < height; y++)
            {
                for (x = 0; x < width; x++)
                {
                    val = data[x, y];
                    imageData[x + y * width] = val;
                    sqr += val * val;

                    // calculate maximum value for channel
                    if (val > maxVal[0])
                    {
                        maxVal[0] = val;
                    }
                    // calculate minimum value for channel
                    if (val < minVal[0])
                    {
                        minVal[0] = val;
                    }
                    sumVal[0] += val;
                }
            }
            aveVal[0] = sumVal[0] / count;
            stdVal[0] = (float)Math.Sqrt(count * sqr - sumVal[0] * sumVal[0]) / count;
        }

        /// <summary>
        /// Copies layout and samples from a RawImage, taking its stride, plane count and sample
        /// count as given, then recomputes the statistics over width*height pixels per plane.
        /// </summary>
        public void FromRawImage(RawImage srcImg)
        {
            Dispose();
            stride = srcImg.Stride;
            colorPlanes = srcImg.ColorPlanes;
            count = srcImg.Count();
            width = srcImg.Width;
            height = srcImg.Height;
            imageData = new float[count];
            minVal = new float[colorPlanes];
            maxVal = new float[colorPlanes];
            aveVal = new float[colorPlanes];
            stdVal = new float[colorPlanes];
            sumVal = new float[colorPlanes];

            // Init
            int i, j;
            for (i = 0; i < colorPlanes; i++)
            {
                sumVal[i] = 0;
                aveVal[i] = 0;
                maxVal[i] = 0;
                minVal[i] = float.MaxValue;
            }

            float[] sqr = new float[colorPlanes];
            float val;
            i = 0;
            for (j = 0; j < width * height; j++)
            {
                for (int k = 0; k < colorPlanes; )
                {
                    val = srcImg.Data[i];
                    
                    imageData[i] = val;

                    sqr[k] += val * val;

                    // calculate maximum value for channel
                    if (val > maxVal[k])
                    {
                        maxVal[k] = val;
                    }
                    // calculate minimum value for channel
                    if (val < minVal[k])
                    {
                        minVal[k] = val;
                    }
                    sumVal[k] += val;
                    ++k;
                    ++i;
                }
            }
            for (i = 0; i < colorPlanes; i++)
            {
                aveVal[i] = sumVal[i] / (width * height);
                stdVal[i] = (float)Math.Sqrt((width * height) * sqr[i] - sumVal[i] * sumVal[i]) / (width * height);
            }
        }

        /// <summary>
        /// Allocates a zeroed buffer of h * w * composition floats with stride w * composition,
        /// plus zeroed statistics; every sized constructor goes through here.
        /// </summary>
        private void InitData(int w, int h, int composition)
        {
            Dispose();
            stride = w * composition;
            count = h * stride;
            width = w;
            height = h;
            colorPlanes = composition;

            imageData = new float[count];
            minVal = new float[composition];
            maxVal = new float[composition];
            aveVal = new float[composition];
            stdVal = new float[composition];
            sumVal = new float[composition];

            int i;
            for (i = 0; i < composition; i++)
            {
                minVal[i] = 0f;
                maxVal[i] = 0f;
                aveVal[i] = 0f;
                stdVal[i] = 0f;
                sumVal[i] = 0f;
            }
        }

        #endregion

        /// <summary>
        /// Turns a one-plane mosaic into the three-plane Debayered image with a 2x2 window. For
        /// each pixel the window covers the pixel, its right neighbour and the two pixels below.
        /// Each window cell is given a plane from the pattern chosen by idxBayerMatrix and the
        /// pixel's row and column parity, and each output plane is the mean of its cells.
        /// </summary>
        public void DeBayerRGB(int idxBayerMatrix)
        {
            int i, j;
            float val;

            int row, col;
            // Four 2x2 patterns, selected by idxBayerMatrix 0..3. Each holds plane 1 twice and
            // planes 0 and 2 once, so every window averages two samples for plane 1 and takes a
            // single sample for each of the others.
            int[,,] ptBayerMatrix = new int[,,] { { { 2, 1 }, { 1, 0 } }, { { 1, 2 }, { 0, 1 } }, { { 1, 0 }, { 2, 1 } }, { { 0, 1 }, { 1, 2 } } };

            // Color matrix
            float[] mCol;
            int[] mSize;

            #region check if the number of channel is coherent

            // The cached output is reallocated only when the size changes; otherwise its buffer is
            // overwritten and its statistics are reset just below.
            if (deBayeredImage == null || deBayeredImage.width != width || deBayeredImage.height != height)
            {
                if (deBayeredImage != null) deBayeredImage.Dispose();
                deBayeredImage = new FloatImageRaw(width, height, 3);
            }
            for (i = 0; i < 3; i++)
            {
                deBayeredImage.Sum[i] = 0;
                deBayeredImage.Mean[i] = 0;
                deBayeredImage.Max[i] = 0;
                deBayeredImage.Min[i] = 255;
            }
            #endregion

            // Indexes matrix
            int[,] ptr = new int[2, 2];
            // Color number matrix
            int[,] mColorC = new int[2, 2];

            float sqr = 0;
            int upRowOffset, dwRowOffset;
            int x = 0;
            // Rows stop two short of the height and columns one short of the width, so the 2x2
            // window stays inside the image; output pixels outside that range are not written.
            int dim = height - 2;
            int dimX = width - 1;
            for (row = 0; row < dim; row++)
            {
                // Parity swaps the pattern's rows at odd rows and its columns at odd columns, so
                // each sensor position keeps the same plane as the window slides one pixel at a
                // time.
                int rowStepSelect = row % 2;
                int rowStepComplem;
                if (rowStepSelect == 0)
                {
                    rowStepComplem = 1;
                }
                else
                {
                    rowStepComplem = 0;
                }
                upRowOffset = (row) * stride;
                dwRowOffset = upRowOffset + stride;
                for (col = 0; col < dimX; col++)
                {
                    int colStepSelect = col % 2;
                    int colStepComplem;
                    if (colStepSelect == 0)
                    {
                        colStepComplem = 1;
                    }
                    else
                    {
                        colStepComplem = 0;
                    }

                    ptr = new int[2, 2];
                    // Pointer to indexes
                    ptr[0, 0] = upRowOffset + (col) * colorPlanes;
                    ptr[0, 1] = ptr[0, 0] + colorPlanes;
                    ptr[1, 0] = dwRowOffset + (col) * colorPlanes;
                    ptr[1, 1] = ptr[1, 0] + colorPlanes;

                    mColorC[0, 0] = ptBayerMatrix[idxBayerMatrix, rowStepSelect, colStepSelect];
                    mColorC[0, 1] = ptBayerMatrix[idxBayerMatrix, rowStepSelect, colStepComplem];
                    mColorC[1, 0] = ptBayerMatrix[idxBayerMatrix, rowStepComplem, colStepSelect];
                    mColorC[1, 1] = ptBayerMatrix[idxBayerMatrix, rowStepComplem, colStepComplem];

                    // Initialize accumulator
                    mCol = new float[3] { 0, 0, 0 };
                    // Initialize number of values
                    mSize = new int[3] { 0, 0, 0 };
                    for (i = 0; i < 2; i++)
                    {
                        for (j = 0; j < 2; j++)
                        {
                            mCol[mColorC[i, j]] += imageData[ptr[i, j]];
                            mSize[mColorC[i, j]]++;
                        }
                    }
                    for (i = 0; i < 3; i++)
                    {
                        // Example with pattern 0 at an even row and column: the cells hold planes
                        // 2, 1 / 1, 0. Plane 1 is then the mean of the upper-right and lower-left
                        // samples, plane 0 copies the lower-right sample and plane 2 copies the
                        // upper-left sample.
                        val = (float)mCol[i] / mSize[i];
                        mCol[i] = (float)val;
                        sqr += val * val;
                        // calculate maximum value for channel
                        if (val > deBayeredImage.maxVal[i])
                        {
                            deBayeredImage.maxVal[i] = (float)val;
                        }
                        // calculate minimum value for channel
                        if (val < deBayeredImage.minVal[i])
                        {
                            deBayeredImage.minVal[i] = (float)val;
                        }
                        deBayeredImage.sumVal[i] += (float)val;
                    }
                    deBayeredImage.imageData[x] = mCol[0];
                    deBayeredImage.imageData[x+1] = mCol[1];
                    deBayeredImage.imageData[x+2] = mCol[2];

                    x += 3;
                }
                // Skips the output's last pixel in the row, which the column loop does not reach,
                // keeping x aligned with the start of the next row.
                x += 3;
            }
            // calc average and STD for bitmap
            for (i = 0; i < 3; i++)
            {
                deBayeredImage.aveVal[i] = deBayeredImage.sumVal[i] / deBayeredImage.count;
                deBayeredImage.stdVal[i] = (float)Math.Sqrt(deBayeredImage.count * sqr - deBayeredImage.sumVal[i] * deBayeredImage.sumVal[i]) / deBayeredImage.count;
            }

            return;
        }

        /// <summary>
        /// Draw an image into another at the given position.
        /// </summary>
        public void DrawImage(Bitmap img, int X, int Y)
        {
            // Converts the bitmap to a temporary three-plane image, draws it, then releases its
            // buffer.
            FloatImageRaw F=new FloatImageRaw(img);
            DrawImage(F,X,Y);
            F.Dispose();
        }

        /// <summary>
        /// Draw an image into another at the given position.
        /// </summary>
        public void DrawImage(FloatImageRaw img, int X, int Y)
        {
            // Drawing is clipped at the right and bottom edges. extraWidth counts the source
            // samples of each row that fall beyond the right edge so imgSrc can skip them; a
            // 5-wide source at X = 8 on a 10-wide target copies 2 pixels and skips 3 per row.
            int nheight = Math.Min(Height, (img.Height + Y));
            int nwidth = Math.Min(Width, (img.Width + X));

            int imgSrc = 0;
            int extraWidth = 0;

            if ((img.Width + X) > Width)
            {
                extraWidth = (img.Width + X - Width) * img.colorPlanes;
            }

            float val;
            for (int j = Y; j < nheight; j++)
            {
                int imgDst = stride * j + X * colorPlanes;
                for (int i = X; i < nwidth; i++)
                {
                    val = 0;
                    int k;
                    for (k = 0; k < colorPlanes && k < img.colorPlanes; )
                    {
                        val = img.imageData[imgSrc];

                        // Only the plane sums are kept current, by swapping the old sample for the
                        // new one; min, max, mean and deviation are not updated here.
                        sumVal[k] -= imageData[imgDst];
                        imageData[imgDst] = val;
                        sumVal[k] += val;

                        ++k;
                        ++imgDst;
                        ++imgSrc;
                    }
                    // When the source has fewer planes than the target, its last copied value
                    // fills the remaining target planes, so a one-plane source gives equal values
                    // in all three.
                    for (; k < colorPlanes; )
                    {
                        sumVal[k] -= imageData[imgDst];
                        imageData[imgDst] = val;
                        sumVal[k] += val;

                        ++k;
                        ++imgDst;
                    }
                    if (img.colorPlanes > colorPlanes)
                    {
                        // A source with more planes moves imgSrc past two further samples, which
                        // consumes the rest of a three-plane pixel when the target has one plane.
                        imgSrc += 2;
                    }
                }
                imgSrc += extraWidth;
            }
        }

        /// <summary>
        /// Inverts the values of the image
        /// </summary>
        public void Invert()
        {
            int i;
            for (i = 0; i < count; i++)
            {
                // Maps each sample x to 1 − x, which mirrors values within 0..1.
                imageData[i] = 1-imageData[i];
            }
        }

        /// <summary>
        /// Multiplica a un factor la imagen
        /// </summary>
        public void Multiply(float factor)
        {
            int i;
            for (i = 0; i < count; i++)
            {
                imageData[i] = imageData[i] * factor;
            }
        }

        /// <summary>
        /// Resta un valor a la imagen
        /// </summary>
        public void Substract(float val)
        {
            int i;
            for (i = 0; i < count; i++)
            {
                imageData[i] -= val;
            }
        }

        ///<summary>
        /// Divide a un factor la imagen
        /// </summary>
        public void Divide(float n)
        {
            if (n == 0)
            {
                // A zero divisor is replaced by 1e-12, so no division by zero takes place and the
                // results become very large instead.
                n = 0.000000000001f;
            }
            int i;
            for (i = 0; i < count; i++)
            {
                imageData[i] /= n;
            }
        }

        /// <summary>
        /// Divide una imagen por otra pixel a pixel
        /// </summary>
        public void Divide(Bitmap img)
        {
            // Converts the bitmap to three planes and divides by it sample by sample.
            FloatImageRaw F=new FloatImageRaw(img);
            Divide(F);
        }

        /// <summary>
        /// Divide una imagen por otra pixel a pixel
        /// </summary>
        public void Divide(FloatImageRaw F)
        {
            int i;
            for (i = 0; i < count; i++)
            {
                // Where the divisor sample is zero, the result is set to 0 instead of dividing.
                // Both images are walked over this image's count with the same layout.
                if (F.imageData[i] == 0)
                {
                    imageData[i] = 0;
                    continue;
                }
                imageData[i] = imageData[i] / F.imageData[i];
            }
        }

        /// <summary>
        /// Sum two images pixel by pixel
        /// </summary>
        public void Add(Bitmap img)
        {
            FloatImageRaw F=new FloatImageRaw(img);
            Add(F);
            F.Dispose();
        }

        /// <summary>
        /// Sum two images pixel by pixel
        /// </summary>
        public void Add(FloatImageRaw F)
        {
            int i;
            for (i = 0; i < count; i++)
            {
                // Adds sample by sample over this image's count, so F needs at least as many
                // samples in the same layout.
                imageData[i] += F.imageData[i];
            }
        }

        /// <summary>
        /// Sum two images pixel by pixel
        /// </summary>
        public void Add(Bitmap img, Point despl, Point dest)
        {
            FloatImageRaw F=new FloatImageRaw(img);
            Add(F, despl, dest);
            F.Dispose();
        }

        /// <summary>
        /// Sum two images pixel by pixel
        /// </summary>
        public void Add(FloatImageRaw F, Point despl, Point dest)
        {
            // Works in two passes on a copy of F's samples. First, this image shifted by despl is
            // added into the copy; then the copy, shifted by dest, overwrites this image.
            // Positions that fall outside the image are skipped in each pass.
            int row = 0, col;
            int pos = 0;
            float[] fd = (float[])F.imageData.Clone();
            for (; row < height; row++)
            {
                int Fdesplp = (row - despl.Y) * stride;
                for (col = 0; col < stride; col++)
                {
                    // The column test works on sample offsets, so despl.X counts pixels and is
                    // multiplied by colorPlanes. With despl = (1, 0) and three planes, the copy's
                    // sample at row offset 3 receives this image's sample at offset 0 of the same
                    // row.
                    if ((col - despl.X * colorPlanes) >= 0 && (col - despl.X * colorPlanes) < stride && (row - despl.Y) >= 0 && (row - despl.Y) < height)
                    {
                        fd[pos] += imageData[Fdesplp + (col - despl.X * colorPlanes)];
                    }
                    pos++;
                }
            }

            // Cortamos y volcamos la imagen acumulada de la aurora sobre
            int row2 = 0, col2;
            int pos2 = 0;
            for (; row2 < height; row2++)
            {
                int idst = (row2 + dest.Y) * stride;
                for (col2 = 0; col2 < stride; col2++)
                {
                    if ((col2 + dest.X * colorPlanes) >= 0 && (col2 + dest.X * colorPlanes) < stride && (row2 + dest.Y) >= 0 && (row2 + dest.Y) < height)
                    {
                        // The copy's sample at pos2 goes to the position shifted right and down by
                        // dest; for example, dest = (0, 2) writes row 0 of the copy into row 2.
                        imageData[idst + (col2 + dest.X * colorPlanes)] = fd[pos2];
                    }
                    pos2++;
                }
            }
        }

        /// <summary>
        /// Subtract two images pixel by pixel
        /// </summary>
        public void Substract(Bitmap img)
        {
            // Converts the bitmap to three planes and subtracts it sample by sample over this
            // image's count.
            FloatImageRaw F=new FloatImageRaw(img);
            Substract(F);
            F.Dispose();
        }

        /// <summary>
        /// Subtract two images pixel by pixel
        /// </summary>
        public void Substract(FloatImageRaw F)
        {
            int i;
            for (i=0;i<count;i++)
            {
                imageData[i]-=F.imageData[i];
            }
        }

        /// <summary>
        /// Maximum and minimum histograms set.
        /// </summary>
        public void StdDevHist(float factor)
        {
            // Recomputes the statistics, then maps each plane linearly so that max(min, mean − 2σ)
            // becomes 0 and mean + factor·σ becomes 1. Example: mean 0.4, σ 0.1, min 0 and factor
            // 3 give a lower bound of 0.2 and a range of 0.5, so 0.45 maps to 0.5.
            GetInfo();
            int k, i;
            float[] fmin=new float[colorPlanes];
            float[] fmax = new float[colorPlanes];

            for (i = 0; i < colorPlanes; i++)
            {
                fmin[i]=Math.Max(minVal[i], (aveVal[i] - stdVal[i] * 2));
                fmax[i] = (aveVal[i] + stdVal[i] * factor) - fmin[i];
            }

            int row = 0, col;
            int pos = 0;
            for (; row < height; row++)
            {
                for (col = 0; col < width; col++)
                {
                    for (k = 0; k < colorPlanes; )
                    {
                        imageData[pos] = (imageData[pos] - fmin[k]) / fmax[k];
                        ++k;
                        ++pos;
                    }
                }
            }
        }

        /// <summary>
        /// Maximum and minimum histograms set.
        /// </summary>
        public void StdDevHist(float fmin, float fmax)
        {
            // Like the other overload, but with both limits given as σ multiples and each limit
            // clipped to the plane's actual min or max. Example: mean 0.5, σ 0.1, fmin 1, fmax 2,
            // min 0 and max 0.6 give limits 0.4 and 0.6, so 0.45 maps to 0.25.
            GetInfo();
            int i;
            float[] min = new float[colorPlanes];
            float[] max=new float[colorPlanes];
            float[] f = new float[colorPlanes];
            int j;

            for (i = 0; i < colorPlanes; i++)
            {
                min[i]=Math.Max(minVal[i], (aveVal[i] - stdVal[i] * fmin));
                max[i]=Math.Min(maxVal[i], (aveVal[i] + stdVal[i] * fmax));
                f[i] = max[i] - min[i];
            }

            int row = 0, col;
            int pos = 0;
            for (; row < height; row++)
            {
                for (col = 0; col < width; col++)
                {
                    for (j = 0; j < colorPlanes; )
                    {
                        imageData[pos] = (imageData[pos] - min[j]) / f[j];

                        ++j;
                        ++pos;
                    }
                }
            }
        }

        /// <summary>
        /// Is an histogram stretching, no modifies the count.
        /// </summary>
        public void HistoStretch(float vmin, float vmax)
        {
            int i;
            // Maps vmin to 0 and vmax to 1 linearly on every plane; nothing is clamped, so values
            // outside the pair land outside 0..1. vmin 0.2 and vmax 0.6 turn 0.4 into 0.5.
            float diff = vmax - vmin;
            for (i = 0; i < count; i++)
            {
                imageData[i] = (imageData[i] - vmin) / diff;
            }
        }

        public void Gamma(float val)
        {
            int i;

            // Precomputes x^(1/val) at 32769 evenly spaced points of 0..1, so each sample costs
            // one table lookup.
            float[] tmpData = new float[32769];
            for (i = 0; i < 32769; i++)
            {
                tmpData[i] = (float)Math.Pow((float)i / 32768d, 1d / val);
            }

            int threshold;
            float w;
            for (i = 0; i < count; i++)
            {
                // Samples are clamped to 0..1 and truncated to a table index; with val = 2, a
                // sample of 0.5 gives index 16384 and becomes about 0.7071.
                threshold = (int)(Math.Max(0d, Math.Min(1d, (double)imageData[i])) * 32768d);
                w = tmpData[threshold];
                imageData[i]=w;
            }
        }

        public void Contrast(float val)
        {
            // Factors outside −100..100 leave the image unchanged.
            if (val < -100 || val > 100)
            {
                return;
            }

            // Scales each sample's distance from 0.5 by (100 + val)/100. val = 50 gives 1.5,
            // turning 0.8 into 0.95, and val = −100 flattens every sample to 0.5.
            float calpha = (100 + val) / 100;
            float x;

            int i;
            for (i = 0; i < count; i++)
            {
                x = (imageData[i] - .5f) * calpha + .5f;
                imageData[i]=x;
            }
        }
        #endregion

        /// <summary>
        /// Recomputes every per-plane statistic from the current pixels in one pass, taking the
        /// deviation as the square root of the mean of squares minus the squared mean. Samples 0
        /// and 1 give mean 0.5, variance 0.5 − 0.25 = 0.25 and deviation 0.5.
        /// </summary>
        public void GetInfo()
        {
            int k;
            int j, l;

            float val;

            float[] sqr = new float[colorPlanes];
            for (k = 0; k < colorPlanes; k++)
            {
                minVal[k] = float.MaxValue;
                maxVal[k] = float.MinValue;
                sqr[k] = 0;
                sumVal[k]=0;
            }

            int row = 0,
                col;
            // Reads the buffer in sequence as width*height pixels of colorPlanes samples each, so
            // pos and the plane index k advance together.
            int pos = 0;
            for (; row < height; row++)
            {
                for (col = 0; col < width; col++)
                {
                    for (k = 0; k < colorPlanes; )
                    {
                        val = imageData[pos];
                        if (minVal[k] > val)
                        {
                            minVal[k] = val;
                        }
                        if (maxVal[k] < val)
                        {
                            maxVal[k] = val;
                        }
                        sumVal[k] += val;
                        sqr[k] += val * val;
                        ++k;
                        ++pos;
                    }
                }
            }

            l = width * height;
            for (j = 0; j < colorPlanes; j++)
            {
                aveVal[j] = sumVal[j] / l;
                sqr[j] = sqr[j] / l - aveVal[j] * aveVal[j];
                stdVal[j] = (float)Math.Sqrt((double)sqr[j]);
            }
        }

        public int Count()
        {
            // Returns the number of floats in the buffer, not the number of pixels.
            return count;
        }
    }
}
