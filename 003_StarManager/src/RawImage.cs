/*
 * Holds an image as one float array in which the color planes of each pixel sit next to each
 * other, with per-plane minimum, maximum, sum, mean and standard deviation kept in separate
 * arrays. Loaders fill the pixel array from a Bitmap, another image or host and camera arrays, and
 * compute those statistics in the same pass. Arithmetic and tone operations change pixels in place
 * but leave the statistics alone, so GetInfo has to run before the statistics are read again
 * (StdDevHist calls it itself). The camera-array loaders do not set the dimensions themselves:
 * width, height, length and plane count must already come from a constructor, Init or
 * CreaFromDimensioni. ToBitmap turns the 0..1 floats back into 8-bit pixels, and DeBayerRGB builds
 * a cached three-plane image out of a mosaic.
 */
using System;
using System.Drawing.Imaging;
using System.Drawing;

namespace StarManager
{
    /// <summary>
    /// Exposes its pixel and statistics arrays directly, so callers can change them without going
    /// through the methods that keep them in step.
    /// </summary>
    public class RawImage: ICloneable
    {
        /// <summary>
        /// Interleaved samples: the sample for plane p of pixel (x, y) is at y * m_Stride + x *
        /// m_ColorPlanes + p, so a 2x2 image with 3 planes keeps pixel (1,1) plane 2 at 1*6 + 1*3 +
        /// 2 = 11.
        /// </summary>
        private float []m_Data;
        /// <summary>
        /// Cached output of DeBayerRGB, reused while its size matches this image.
        /// </summary>
        private RawImage m_DeBayerd;
        private int m_Width;
        private int m_Height;
        /// <summary>
        /// Number of floats the pixels take, height * stride; the loops of most operations run to
        /// this value, not to the array length.
        /// </summary>
        private int m_Length;
        private int m_ColorPlanes;
        /// <summary>
        /// Floats per row, width * planes; there is no row padding, unlike in Bitmap data.
        /// </summary>
        private int m_Stride;        
        /// <summary>
        /// Statistics arrays hold one entry per color plane and are only as current as the last
        /// loader, GetInfo or Clone(Rectangle) call.
        /// </summary>
        private float[] m_Sum;
        private float[] m_Min;
        private float[] m_Max;
        private float[] m_StdDev;
        private float[] m_Mean;


        /// <summary>
        /// Leaves every array null and every size zero; a loader such as FromBitmap or FromRawImage
        /// must run before pixels are used.
        /// </summary>
        public RawImage()
        {
        }
        /// <summary>
        /// Defaults to three color planes, all samples and statistics zero.
        /// </summary>
        public RawImage(int width, int height)
        {
            Init(width, height, 3);
        }
        public RawImage(int width, int height, int colorplanes)
        {
            Init(width, height, colorplanes);
        }
        /// <summary>
        /// Sets the sizes and statistics arrays but gives Data a single element, so the
        /// camera-array loaders can allocate the full buffer from these sizes later.
        /// </summary>
        public RawImage(int width, int height, int colorplanes, bool vuoto)
        {
            CreaFromDimensioni(width, height, colorplanes);

        }

        public RawImage(Bitmap srcImg)
        {
            FromBitmap(srcImg);
        }
        public RawImage(RawImage srcImg)
        {
            FromRawImage(srcImg);
        }
        public RawImage(RawImageSTF srcImg)
        {
            FromRawImageSTF(srcImg);
        }

        public int Width
        {
            get { return m_Width; }
        }
        public int Height
        {
            get { return m_Height; }
        }
        public int ColorPlanes
        {
            get { return m_ColorPlanes; }
        }
        public int Stride
        {
            get { return m_Stride; }
        }
        /// <summary>
        /// Setting replaces the whole per-plane array, which then has to have at least ColorPlanes
        /// entries for the methods that index it.
        /// </summary>
        public float[] Sum
        {
            get { return m_Sum; }
            set { m_Sum = value; }
        }
        public float[] Mean
        {
            get { return m_Mean; }
            set { m_Mean = value; }
        }
        public float[] Min
        {
            get { return m_Min; }
        }
        public float[] Max
        {
            get { return m_Max; }
        }
        public float[] StdDev
        {
            get { return m_StdDev; }
        }
        /// <summary>
        /// The live array, not a copy; writes through it change this image.
        /// </summary>
        public float[] Data
        {
            get { return m_Data; }
        }
        public RawImage Debayered
        {
            get { return m_DeBayerd; }
        }


        /// <summary>
        /// Drops only the pixel array; sizes and statistics arrays stay, which is what lets the
        /// camera-array loaders call it first and still read m_Width, m_Height and m_Length.
        /// </summary>
        public void Dispose()
        {
            m_Data = null;
        }

        /// <summary>
        /// Copies pixels element by element into a new array, but the statistics arrays are
        /// assigned by reference, so both images share them and a later GetInfo or setter on one
        /// changes the other's statistics too. The debayered cache is not carried over.
        /// </summary>
        public object Clone()
        {
            RawImage img = new RawImage();
            img.m_Data = new float[m_Length];
            
            img.m_Width = m_Width;
            img.m_Height = m_Height;
            img.m_ColorPlanes = m_ColorPlanes;
            img.m_Stride = m_Stride;
            img.m_Length = m_Length;

            // Array assignment copies the reference, not the contents.
            img.m_Mean = m_Mean;
            img.m_Max = m_Max;
            img.m_Min = m_Min;
            img.m_StdDev = m_StdDev;
            img.m_Sum = m_Sum;

            for(int n =0; n<m_Length; ++n)
            {
                img.m_Data[n] = m_Data[n];
            }
            
            return img;
        }
        /// <summary>
        /// Copies a rectangle into a new image with the same plane count and computes fresh
        /// statistics for the copied region only.
        /// </summary>
        public object Clone(Rectangle rect)
        {
            // Returns null when the rectangle starts past the right or bottom edge or runs beyond
            // them; for a 100-wide image, X = 90 with Width = 20 gives 110 > 100 and is rejected.
            if(rect.X >= m_Width ||  rect.Y >= m_Height || 
                rect.X + rect.Width > m_Width || rect.Y + rect.Height > m_Height)
                    return null;

            // The constructor sizes the statistics arrays to m_ColorPlanes, which the reset loop
            // below then relies on.
            RawImage img = new RawImage(rect.Width, rect.Height, m_ColorPlanes);
            float val;
            int plano, n, x, y;
            for (int i = 0; i < m_ColorPlanes; i++)
            {
                img.m_Sum[i] = 0;
                img.m_Mean[i] = 0;
                // Min starts at float.MaxValue so the first sample always replaces it.
                img.m_Min[i] = float.MaxValue;
                img.m_Max[i] = 0;
            }
            float[] imgsum2 = new float[m_ColorPlanes];
            int j=0, idx, posinicio;
            for (y=rect.Y; y<rect.Y + rect.Height; ++y )
            {
                // Offset of the rectangle's first sample in row y; with stride 300 (100 pixels, 3
                // planes), y = 2 and X = 10 this is 600 + 30 = 630, and the row then copies Width
                // * 3 consecutive floats.
                posinicio = m_Stride * y + rect.X * m_ColorPlanes;
                idx = posinicio;
                for(x = 0; x< rect.Width; ++x)
                {
                    plano = 0;
                    while(plano<m_ColorPlanes)
                    {
                        val = m_Data[idx];
                        img.m_Data[j] = val;
                        imgsum2[plano] += val * val;
                        if(val > img.m_Max[plano])
                            img.m_Max[plano] = val;
                        if(val < img.m_Min[plano])
                            img.m_Min[plano] = val;
                        img.m_Sum[plano] += val;
                        ++plano;
                        ++j;
                        ++idx;
                    }
                }
            }
            for(n=0; n< img.m_ColorPlanes; ++n)
            {
                img.Mean[n] = img.Sum[n] / (rect.Width * rect.Height);
                // Population standard deviation from running sums, sqrt(N * sum(v^2) - sum^2) / N;
                // for the values 0.2 and 0.4 this is sqrt(2 * 0.2 - 0.36) / 2 = 0.1.
                img.StdDev[n] = (float)(Math.Sqrt((rect.Width * rect.Height) * imgsum2[n] - img.Sum[n] * img.Sum[n]) / (rect.Width * rect.Height));
            }
            return img;
        }
        /// <summary>
        /// Zeroes every sample and every statistic but keeps the sizes and arrays.
        /// </summary>
        public void Clean()
        {
            for(int n =0; n< m_Length; ++n)
            {
                m_Data[n] = 0;
            }
            for(int n = 0; n<  m_ColorPlanes; ++n)
            {
                m_Min[n] = 0;
                m_Max[n] = 0;
                m_Mean[n] = 0;
                m_StdDev[n] = 0;
                m_Sum[n] = 0;
            }
        }
            
        /// <summary>
        /// Writes a 24-bit bitmap: each float is scaled by 255, clamped to 0..255 and cast to byte,
        /// so 0.5 gives 127 because the cast truncates, and any value of 1 or more gives 255.
        /// </summary>
        public  Bitmap ToBitmap()
        {
            Bitmap srcImg = new Bitmap(m_Width, m_Height, PixelFormat.Format24bppRgb);
            BitmapData data = srcImg.LockBits(new Rectangle(0, 0, m_Width, m_Height),ImageLockMode.ReadWrite, PixelFormat.Format24bppRgb);
            // Bytes of padding at the end of each bitmap row, skipped after every row so the next
            // row starts at the locked stride.
            int str = data.Stride - m_Width * 3;
            unsafe
            {
                byte* ptr = (byte*)data.Scan0.ToPointer();
                
                float f;
                int idx = 0;
                for (int i = 0; i < m_Height; ++i)
                {
                    for (int k = 0; k < m_Width; ++k)
                    {
                        f = 0;
                        int j = 0; 
                        while(j < m_ColorPlanes)
                        {
                            // f keeps the last plane written, so the fill loop below can reuse it.
                            f = m_Data[idx];
                            *ptr = (byte)Math.Max(0, Math.Min(255, 255.0f * f));
                            ++ptr;
                            ++j;
                            ++idx;
                        }
                        // With fewer than three planes, the last plane's value fills the remaining
                        // bytes, so a one-plane image comes out as gray with all three bytes
                        // equal.
                        while(j < 3)
                        {
                            *ptr = (byte)Math.Max(0, Math.Min(255, 255.0f * f));
                            ++ptr;
                            ++j;
                        }
                    }
                    // Skips the row padding; without it every row after the first would start at
                    // the wrong byte.
                    ptr += str;
                }
            }
            srcImg.UnlockBits(data);
            return srcImg;
        }
        /// <summary>
        /// Replaces the image with a single plane that holds the mean of each pixel's planes, for
        /// example 0.2, 0.4 and 0.6 give 0.4, and rebuilds the statistics arrays with one entry.
        /// </summary>
        public  void ToGray()
        {
            int r, i, j, k;
            int len = m_Width * m_Height;
            float[] tmp = new float[m_Width * m_Height];
            float val, tot;
            
            // New one-element arrays are made because the old ones were sized for the previous
            // plane count; an array shared with a clone keeps its old contents.
            m_Min = null; m_Min = new float[1];
            m_Max = null; m_Max= new float[1];
            m_Mean = null; m_Mean = new float[1];
            m_StdDev = null; m_StdDev = new float[1];
            m_Sum = null; m_Sum = new float[1];

            m_Sum[0] =0;
            m_Mean[0] = 0;
            m_Min[0] = float.MaxValue;
            m_Max[0] = 0;
            tot = (float)0;
            i = 0; j = 0; k=0;
            while(i < len)
            {
                val = 0;
                for(r = 0; r < m_ColorPlanes; ++r)
                {
                    val += m_Data[k];
                    ++k;
                }
                // Divides by the old plane count, read before m_ColorPlanes is set to 1 below.
                val /=  m_ColorPlanes;
                tmp[j] = val;

                tot += val * val;
                if(val > m_Max[0])
                    m_Max[0] = val;
                if(val < m_Min[0])
                    m_Min[0] = val;
                m_Sum[0] += val;
                ++i;
                ++j;
            }
            // The size fields change only after the loop, which still had to walk the old
            // interleaved layout with the old plane count.
            m_ColorPlanes = 1;
            m_Length = len;
            m_Data = null;
            m_Data = tmp;
            m_Stride = m_Width;
            m_Mean[0] = m_Sum[0] / m_Length;
            m_StdDev[0] = (float)(Math.Sqrt(m_Length * tot - m_Sum[0] * m_Sum[0]) / m_Length);
        }


        /// <summary>
        /// Always produces three planes scaled to 0..1 by dividing each byte by 255, and computes
        /// the statistics in the same pass.
        /// </summary>
        public unsafe void FromBitmap(Bitmap srcImg)
        {
            Dispose();
            m_ColorPlanes = 3;
            m_Stride = srcImg.Width * m_ColorPlanes;
            m_Length = srcImg.Height * m_Stride;
            m_Width =srcImg.Width;
            m_Height = srcImg.Height;

            m_Data = new float[m_Length];
            m_Min = new float[m_ColorPlanes];
            m_Max = new float[m_ColorPlanes];
            m_Mean = new float[m_ColorPlanes];
            m_StdDev = new float[m_ColorPlanes];
            m_Sum = new float[m_ColorPlanes];
            for(int i = 0; i< m_ColorPlanes; ++i)
            {
                m_Sum[i] =0;
                m_Mean[i] = 0;
                // Min starts at 255, above any scaled value, which can be at most 1.
                m_Min[i] = 255;
                m_Max[i] = 0;
            }
            BitmapData data = srcImg.LockBits(new Rectangle(0, 0, m_Width, m_Height), 
                ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb);
            float[] imgsum2 = new float[m_ColorPlanes];
            // Row padding of the locked bitmap data, skipped after each row.
            int stride = data.Stride - m_Width * 3;
            byte* ptr = (byte*)data.Scan0.ToPointer();
            // Multiplying by 1/255 maps byte 255 to 1.0 and byte 51 to 0.2.
            float f = 1.0f / 255.0f;
            for (int i = 0, j=0; i < m_Height; ++i)
            {
                for (int k = 0; k < m_Width; ++k)
                {
                    int n =0;
                    while(n < m_ColorPlanes)
                    {
                        float val = ptr[n] * f;
                        m_Data[j] = val;
                        imgsum2[n] += val * val;
                        if(val > m_Max[n])
                            m_Max[n] = val;
                        if(val < m_Min[n])
                            m_Min[n] = val;
                        m_Sum[n] += val;
                        ++n;
                        ++j;
                    }
                    // Format24bppRgb stores blue, green, red in memory, so plane 0 is read from
                    // the blue byte; ToBitmap writes plane 0 back to the same byte, so a round
                    // trip keeps the order.
                    ptr += 3;
                }
                ptr += stride;
            }
            srcImg.UnlockBits(data);

            int plano;
            for(plano=0; plano< 3; ++plano)
            {
                m_Mean[plano] = m_Sum[plano] / (m_Width * m_Height);
                // Population standard deviation over width * height pixels, same formula as in
                // Clone(Rectangle).
                m_StdDev[plano] =(float)(Math.Sqrt((m_Width * m_Height) * imgsum2[plano] - m_Sum[plano] * m_Sum[plano]) / (m_Width * m_Height));
            }
        }
        /// <summary>
        /// Copies sizes and samples from another image and recomputes the statistics rather than
        /// sharing the source's arrays.
        /// </summary>
        public  void FromRawImage(RawImage srcImg)
        {
            Dispose();

            m_Stride = srcImg.m_Stride;
            m_ColorPlanes = srcImg.m_ColorPlanes;
            m_Length = srcImg.m_Length;
            m_Width = srcImg.Width;
            m_Height = srcImg.Height;

            m_Data = new float[m_Length];
            m_Min = new float[m_ColorPlanes];
            m_Max = new float[m_ColorPlanes];
            m_Mean = new float[m_ColorPlanes];
            m_StdDev = new float[m_ColorPlanes];
            m_Sum = new float[m_ColorPlanes];

            for (int i = 0; i < srcImg.m_ColorPlanes; i++)
            {
                m_Sum[i] = 0;
                m_Mean[i] = 0;
                m_Min[i] = float.MaxValue;
                m_Max[i] = 0;
            }
            float[] imgsum2 = new float[m_ColorPlanes];
            // i counts pixels and j counts samples, so j advances by the plane count for each
            // pixel.
            for (int i = 0, j = 0; i < m_Width * m_Height; ++i)
            {
                int n = 0;
                while (n < m_ColorPlanes)
                {
                    float val = srcImg.m_Data[j];
                    m_Data[j]= val;
                    imgsum2[n] += val * val;
                    if (val > m_Max[n])
                        m_Max[n] = val;
                    if (val < m_Min[n])
                        m_Min[n] = val;
                    m_Sum[n] += val;
                    ++n;
                    ++j;
                }
            }
                for (int plano = 0; plano < srcImg.m_ColorPlanes; plano++)
                {
                    m_Mean[plano] = m_Sum[plano] / (m_Width * m_Height);
                    m_StdDev[plano] = (float)(Math.Sqrt((m_Width * m_Height) * imgsum2[plano] - m_Sum[plano] * m_Sum[plano]) / (m_Width * m_Height));
                }
            }

        /// <summary>
        /// Reads a jagged array of short rows and maps each raw value through bZero + raw * bScale,
        /// so raw -32768 with bZero 32768 and bScale 1 gives 0. Width, height, length and plane
        /// count must already be set; only plane 0 of the statistics is filled, and samples are
        /// stored at x + y * width, which is the interleaved index only for a single plane.
        /// </summary>
        public  void FromCFITSLibArray(ref Array data,double bZero, double bScale)
        {
            Dispose();

            m_Min = new float[m_ColorPlanes];
            m_Max = new float[m_ColorPlanes];
            m_Mean = new float[m_ColorPlanes];
            m_StdDev = new float[m_ColorPlanes];
            m_Sum = new float[m_ColorPlanes];

            m_Data = new float[m_Length];
            m_Sum[0] = 0;
            m_Mean[0] = 0;
            m_Min[0] = float.MaxValue;
            m_Max[0] = 0;
            
            float d;
            double imgmean = 0.0, m2 = 0.0;
            int i, j;
            long n = 1;
            double sum = 0;
            float f = 1f;

            for (i = 0; i < m_Height; i++)
            {
                // Each element of data must itself be a short[] with at least m_Width entries,
                // otherwise the cast or index throws.
                short[] row = (short[])data.GetValue(i);

                for (j = 0; j < m_Width; j++)
                {
                    // f is 1, so the value is only offset and scaled.
                    d = ((float)bZero + row[j] * (float)bScale) * f;

                    m_Data[j + i * m_Width] = d;

                    if (d > m_Max[0])
                        m_Max[0] = d;
                    if (d < m_Min[0])
                        m_Min[0] = d;
                    sum += d;

                    // Running mean and sum of squared deviations in double: for the values 2 and
                    // 4, the mean goes 0 to 2 to 3 and m2 gets 0 then (4 - 2) * (4 - 3) = 2, so
                    // the deviation is sqrt(2 / 2) = 1.
                    double imgmean_old = imgmean;
                    imgmean += (double)(d - imgmean) / (double)n;
                    m2 += ((double)d - imgmean_old) * ((double)d - imgmean);
                    n++;
                }
            }
            m_Sum[0] = (float)sum;
            // n started at 1 and rose once per sample, so n - 1 is the sample count; with zero
            // pixels this is 0 / 0 and the mean and deviation come out NaN.
            m_Mean[0] = (float)(sum / (n - 1));
            m_StdDev[0] = (float)Math.Sqrt(m2 / (double)(n - 1));
        }
        /// <summary>
        /// Loads an int array indexed as [x, y] into a single plane using the sizes already set on
        /// this object, with the same running mean and deviation as FromCFITSLibArray but no
        /// scaling.
        /// </summary>
        public void FromASCOMData(ref int[,] data)
        {
            Dispose();

            m_Min = new float[m_ColorPlanes];
            m_Max = new float[m_ColorPlanes];
            m_Mean = new float[m_ColorPlanes];
            m_StdDev = new float[m_ColorPlanes];
            m_Sum = new float[m_ColorPlanes];

            m_Data = new float[m_Length];
            m_Sum[0] = 0;
            m_Mean[0] = 0;
            m_Min[0] = float.MaxValue;
            m_Max[0] = 0;
            
            float d;
            double imgmean = 0.0, m2 = 0.0;
            int i, j;
            long n = 1;
            double sum = 0;

            for (i = 0; i < m_Height; i++)
            {

                for (j = 0; j < m_Width; j++)
                {
                    // The first index is the column and the second the row, so the array must be
                    // at least m_Width by m_Height in that order.
                    d = data[j, i];

                    m_Data[j + i * m_Width] = d;

                    if (d > m_Max[0])
                        m_Max[0] = d;
                    if (d < m_Min[0])
                        m_Min[0] = d;
                    sum += d;

                    double imgmean_old = imgmean;
                    imgmean += (double)(d - imgmean) / (double)n;
                    m2 += ((double)d - imgmean_old) * ((double)d - imgmean);
                    n++;
                }
            }
            m_Sum[0] = (float)sum;
            m_Mean[0] = (float)(sum / (n - 1));
            m_StdDev[0] = (float)Math.Sqrt(m2 / (double)(n - 1));
        }
        /// <summary>
        /// Same as FromASCOMData for unsigned 16-bit input; every value, 0 to 65535, fits exactly
        /// in a float.
        /// </summary>
        public void FromASCOMData16(ref ushort[,] data)
        {
            Dispose();

            m_Min = new float[m_ColorPlanes];
            m_Max = new float[m_ColorPlanes];
            m_Mean = new float[m_ColorPlanes];
            m_StdDev = new float[m_ColorPlanes];
            m_Sum = new float[m_ColorPlanes];

            m_Data = new float[m_Length];
            m_Sum[0] = 0;
            m_Mean[0] = 0;
            m_Min[0] = float.MaxValue;
            m_Max[0] = 0;

            float d;
            double imgmean = 0.0, m2 = 0.0;
            int i, j;
            long n = 1;
            double sum = 0;

            for (i = 0; i < m_Height; i++)
            {

                for (j = 0; j < m_Width; j++)
                {
                    d = data[j, i];

                    m_Data[j + i * m_Width] = d;

                    if (d > m_Max[0])
                        m_Max[0] = d;
                    if (d < m_Min[0])
                        m_Min[0] = d;
                    sum += d;

                    double imgmean_old = imgmean;
                    imgmean += (double)(d - imgmean) / (double)n;
                    m2 += ((double)d - imgmean_old) * ((double)d - imgmean);
                    n++;
                }
            }
            m_Sum[0] = (float)sum;
            m_Mean[0] = (float)(sum / (n - 1));
            m_StdDev[0] = (float)Math.Sqrt(m2 / (double)(n - 1));
        }
        /// <summary>
        /// Same steps as FromASCOMData: [x, y] int input, single plane, sizes taken from the
        /// object.
        /// </summary>
        public void FromQSIData(ref int[,] data)
        {
            Dispose();

            m_Min = new float[m_ColorPlanes];
            m_Max = new float[m_ColorPlanes];
            m_Mean = new float[m_ColorPlanes];
            m_StdDev = new float[m_ColorPlanes];
            m_Sum = new float[m_ColorPlanes];

            m_Data = new float[m_Length];
            m_Sum[0] = 0;
            m_Mean[0] = 0;
            m_Min[0] = float.MaxValue;
            m_Max[0] = 0;

            float d;
            double imgmean = 0.0, m2 = 0.0;
            int i, j;
            long n = 1;
            double sum = 0;

            for (i = 0; i < m_Height; i++)
            {

                for (j = 0; j < m_Width; j++)
                {
                    d = data[j, i];

                    m_Data[j + i * m_Width] = d;

                    if (d > m_Max[0])
                        m_Max[0] = d;
                    if (d < m_Min[0])
                        m_Min[0] = d;
                    sum += d;

                    double imgmean_old = imgmean;
                    imgmean += (double)(d - imgmean) / (double)n;
                    m2 += ((double)d - imgmean_old) * ((double)d - imgmean);
                    n++;
                }
            }
            m_Sum[0] = (float)sum;
            m_Mean[0] = (float)(sum / (n - 1));
            m_StdDev[0] = (float)Math.Sqrt(m2 / (double)(n - 1));
        }
        /// <summary>
        /// Same steps as FromASCOMData for an [x, y] int array; sizes must already be set.
        /// </summary>
        public  void FromMaximArray(ref int[,] data)
        {
            Dispose();

            m_Min = new float[m_ColorPlanes];
            m_Max = new float[m_ColorPlanes];
            m_Mean = new float[m_ColorPlanes];
            m_StdDev = new float[m_ColorPlanes];
            m_Sum = new float[m_ColorPlanes];

            m_Data = new float[m_Length];
            m_Sum[0] = 0;
            m_Mean[0] = 0;
            m_Min[0] = float.MaxValue;
            m_Max[0] = 0;

            float d;
            double imgmean = 0.0, m2 = 0.0;
            int i, j;
            long n =1;
            double sum = 0;

            for (i = 0; i < m_Height; i ++)
            {
                
                for (j = 0; j < m_Width; j++)
                {
                    d =  data[j, i];
                    
                    m_Data[j + i * m_Width] = d;
                    
                    if (d > m_Max[0])
                        m_Max[0] = d;
                    if (d < m_Min[0])
                        m_Min[0] = d;
                    sum += d;

                    double imgmean_old = imgmean;
                    imgmean += (double)(d- imgmean) / (double)n;
                    m2 += ((double)d - imgmean_old) * ((double)d - imgmean);
                    n++;
                }
            }
            m_Sum[0] = (float)sum;
            m_Mean[0] = (float)(sum / (n-1));
            m_StdDev[0] = (float)Math.Sqrt(m2 / (double)(n - 1));
        }
        /// <summary>
        /// Reads boxed values of any type by turning each into text and parsing it as a float, so
        /// it accepts ints, doubles or strings, and the parse follows the current culture's number
        /// format. Only plane 0 of the statistics is filled.
        /// </summary>
        public void FromMaximGuiderArray(ref object[,] data)
        {
            Dispose();

            m_Min = new float[m_ColorPlanes];
            m_Max = new float[m_ColorPlanes];
            m_Mean = new float[m_ColorPlanes];
            m_StdDev = new float[m_ColorPlanes];
            m_Sum = new float[m_ColorPlanes];

            m_Data = new float[m_Length];
            m_Sum[0] = 0;
            m_Mean[0] = 0;
            m_Min[0] = float.MaxValue;
            m_Max[0] = 0;

            float d;
            int i, j;
            float img2sum=0;
            float f =1;            

            for (i = 0; i < m_Height; i++)
            {
                for (j = 0; j < m_Width; j++)
                {
                    // A value whose text does not parse as a float makes float.Parse throw and
                    // leaves the image partly filled.
                    d = float.Parse(data[j, i].ToString()) * f;

                    m_Data[j + i * m_Width] = d;
                  img2sum  += d * d;
                    
                    if (d > m_Max[0])
                        m_Max[0] = d;
                    if (d < m_Min[0])
                        m_Min[0] = d;
                    m_Sum[0] += d;
                }
            }
            m_Mean[0] = m_Sum[0] / m_Length;
            // Uses m_Length as the pixel count, which equals width * height only when the image
            // has one plane; the sums here are kept in float.
            m_StdDev[0] = (float)(Math.Sqrt(m_Length * img2sum - m_Sum[0] * m_Sum[0]) / m_Length);


        }
        /// <summary>
        /// Like FromMaximGuiderArray but reads a flat array in row order, element x + y * width.
        /// </summary>
        public void FromTheSkyXGuiderArray(ref object[] data)
        {
            Dispose();

            m_Min = new float[m_ColorPlanes];
            m_Max = new float[m_ColorPlanes];
            m_Mean = new float[m_ColorPlanes];
            m_StdDev = new float[m_ColorPlanes];
            m_Sum = new float[m_ColorPlanes];

            m_Data = new float[m_Length];
            m_Sum[0] = 0;
            m_Mean[0] = 0;
            m_Min[0] = float.MaxValue;
            m_Max[0] = 0;

            float d;
            int i, j;
            float img2sum = 0;
            float f = 1;

            for (i = 0; i < m_Height; i++)
            {
                for (j = 0; j < m_Width; j++)
                {
                    // The flat index matches the storage index, so element 5 of a 4-wide image
                    // lands at pixel (1, 1).
                    d = float.Parse(data[j + i * m_Width].ToString()) * f;

                    m_Data[j + i * m_Width] = d;
                    img2sum += d * d;

                    if (d > m_Max[0])
                        m_Max[0] = d;
                    if (d < m_Min[0])
                        m_Min[0] = d;
                    m_Sum[0] += d;
                }
            }
            m_Mean[0] = m_Sum[0] / m_Length;
            m_StdDev[0] = (float)(Math.Sqrt(m_Length * img2sum - m_Sum[0] * m_Sum[0]) / m_Length);


        }
        /// <summary>
        /// Flat, row-ordered boxed input parsed through text, with the double running mean and
        /// deviation of FromASCOMData instead of float sums.
        /// </summary>
        public void FromTheSkyXArray(ref object[] data)
        {
            Dispose();

            m_Min = new float[m_ColorPlanes];
            m_Max = new float[m_ColorPlanes];
            m_Mean = new float[m_ColorPlanes];
            m_StdDev = new float[m_ColorPlanes];
            m_Sum = new float[m_ColorPlanes];

            m_Data = new float[m_Length];
            m_Sum[0] = 0;
            m_Mean[0] = 0;
            m_Min[0] = float.MaxValue;
            m_Max[0] = 0;

            float d;
            double imgmean = 0.0, m2 = 0.0;
            int i, j;
            long n = 1;
            double sum = 0;
            float f = 1f;

            for (i = 0; i < m_Height; i ++)
            {
                
                for (j = 0; j < m_Width; j++)
                {
                    d = float.Parse(data[j + i * m_Width].ToString()) * f;
                    
                    m_Data[j + i * m_Width] = d;
                    
                    if (d > m_Max[0])
                        m_Max[0] = d;
                    if (d < m_Min[0])
                        m_Min[0] = d;
                    sum += d;

                    double imgmean_old = imgmean;
                    imgmean += (double)(d- imgmean) / (double)n;
                    m2 += ((double)d - imgmean_old) * ((double)d - imgmean);
                    n++;
                }
            }
            m_Sum[0] = (float)sum;
            m_Mean[0] = (float)(sum / (n-1));
            m_StdDev[0] = (float)Math.Sqrt(m2 / (double)(n - 1));
        }
        
        /// <summary>
        /// Copies sizes and samples from a RawImageSTF and recomputes per-plane statistics, the
        /// same way FromRawImage does.
        /// </summary>
        public void FromRawImageSTF(RawImageSTF  srcImg)
        {
            Dispose();
            
            m_Stride = srcImg.Stride;
            m_ColorPlanes = srcImg.ColorPlanes;
            // The length comes from the source's Count, while the copy loop below walks width *
            // height * planes samples; the two must agree.
            m_Length = srcImg.Count();
            m_Width =srcImg.Width;
            m_Height = srcImg.Height;
            
            m_Data = new float[m_Length];
            m_Min = new float[m_ColorPlanes];
            m_Max = new float[m_ColorPlanes];
            m_Mean = new float[m_ColorPlanes];
            m_StdDev = new float[m_ColorPlanes];
            m_Sum = new float[m_ColorPlanes];
            for(int i = 0; i < srcImg.ColorPlanes; i++)
            {
                m_Sum[i] =0;
                m_Mean[i] = 0;
                m_Min[i] = float.MaxValue;
                m_Max[i] = 0;
            }
            float[] imgsum2 = new float[m_ColorPlanes];
            for (int i = 0, j =0; i < m_Width * m_Height; ++i)
            {
                int n = 0; 
                while(n < m_ColorPlanes)
                {
                    float val = srcImg.Data[j];
                    m_Data[j]= val;
                    imgsum2[n] += val * val;
                    if(val > m_Max[n])
                        m_Max[n] = val;
                    if(val < m_Min[n])
                        m_Min[n] = val;
                    m_Sum[n] += val;
                    ++n;
                    ++j;
                }
            }
            for(int plano = 0; plano < srcImg.ColorPlanes; plano++)
            {
                m_Mean[plano] = m_Sum[plano] / (m_Width * m_Height);
                m_StdDev[plano] = (float)(Math.Sqrt((m_Width * m_Height) * imgsum2[plano] - m_Sum[plano] * m_Sum[plano]) / (m_Width * m_Height));
            }
        }

        /// <summary>
        /// Allocates a zeroed buffer of height * width * planes floats and zeroed statistics; this
        /// is the only setup path used by the sized constructors.
        /// </summary>
        private void Init(int width, int height, int colorplanes)
        {
            Dispose();

            m_Stride = width * colorplanes;
            m_Length = height * m_Stride;
            m_Width =width;
            m_Height = height;
            m_ColorPlanes = colorplanes;
            
            m_Data = new float[m_Length];
            m_Min = new float[colorplanes];
            m_Max = new float[colorplanes];
            m_Mean = new float[colorplanes];
            m_StdDev = new  float[colorplanes];
            m_Sum = new float[colorplanes];

            for (int plano = 0; plano < colorplanes; plano++)
            {
                m_Min[plano] = 0;
                m_Max[plano] = 0;
                m_Mean[plano] = 0;
                m_StdDev[plano] = 0;
                m_Sum[plano] = 0;
            }
        }
        /// <summary>
        /// Sets every size and statistics array but only a one-element pixel array, so Count and
        /// the loaders see the full size while Data does not yet hold it.
        /// </summary>
        private void CreaFromDimensioni(int width, int height, int colorplanes)
        {
            Dispose();

            m_Stride = width * colorplanes;
            m_Length = height * m_Stride;
            m_Width = width;
            m_Height = height;
            m_ColorPlanes = colorplanes;

            m_Data = new float[1];
            m_Min = new float[colorplanes];
            m_Max = new float[colorplanes];
            m_Mean = new float[colorplanes];
            m_StdDev = new float[colorplanes];
            m_Sum = new float[colorplanes];

            for (int plano = 0; plano < colorplanes; plano++)
            {
                m_Min[plano] = 0;
                m_Max[plano] = 0;
                m_Mean[plano] = 0;
                m_StdDev[plano] = 0;
                m_Sum[plano] = 0;
            }
        }


        /// <summary>
        /// Builds a three-plane image in m_DeBayerd from the 2x2 block whose top-left sample is
        /// each pixel, averaging the samples that the chosen layout assigns to each plane;
        /// idxBayerMatrix picks one of the four layouts and must be 0 to 3.
        /// </summary>
        public  void DeBayerRGB(int idxBayerMatrix)
        {
            // The cached image is reused when its size still matches; otherwise it is replaced by
            // a new zeroed one.
            if (m_DeBayerd == null || m_DeBayerd.m_Width != m_Width || m_DeBayerd.m_Height != m_Height)
            {
                if(m_DeBayerd != null)
                    m_DeBayerd.Dispose();
                m_DeBayerd = new RawImage(m_Width, m_Height, 3);
            }
            int i, plano, j; ;
            float val;
            int w, h, idx;
            int[,] index;
            int[,] matrix;
            int plc;
            float ptmean;


            // Each entry is a target plane index (0, 1 or 2) for one cell of a 2x2 block; every
            // one of the four layouts holds each plane at least once, so no plane's divisor is
            // ever zero below.
            int[,,] DEMOSAICING_BGGR_MATRIX =  {	{	{2, 1},	{1, 0}  }, 
														{	{1, 2},	{0, 1}	},
														{	{1, 0},	{2, 1}	},
														{	{0, 1},	{1, 2}	} };
            for (plano = 0; plano < 3; plano++)
            {
                m_DeBayerd.m_Sum[plano] = 0;
                m_DeBayerd.m_Mean[plano] = 0;
                m_DeBayerd.m_Min[plano] = 255;
                m_DeBayerd.m_Max[plano] = 0;
            }
            matrix = new int[2, 2];
            float tot =0f;
            // Stops at m_Height - 2 and at m_Width - 1, so every 2x2 block stays inside the
            // source; the rows and column left out keep whatever the output already held.
            for(j = 0, idx = 0; j< m_Height - 2; ++j)
            {
                int mtj = j % 2;
                int mtj2;
                if(mtj == 0)
                    mtj2 =1;
                else
                    mtj2 = 0;
                int mti;
                // i2 and i3 are the opposite parities of the row and column, so the four table
                // lookups follow the pattern as it stands at this pixel, not at the block's
                // origin.
                int i2 = mtj2;
                int riga = j * m_Stride;
                int riga2 = riga + m_Stride;
                // The loop reads the Height, Width and ColorPlanes properties of this image, not
                // of the debayered output.
                for(i = 0; i< m_Width - 1; ++i)
                {
                    mti = i % 2;
                    int mti3;
                    if(mti== 0)
                        mti3 =1;
                    else
                        mti3 = 0;
                    int i3 = mti3;
                    index = new int[2, 2];
                    // The four sample offsets of the block: this pixel, its right neighbour, and
                    // the two pixels under them, one stride further on.
                    index[0,0] = riga + i * ColorPlanes;
                    index[0,1] = index[0,0] + ColorPlanes;
                    index[1,0] = riga2 + i * ColorPlanes;
                    index[1,1] = index[1,0] + ColorPlanes;
                    var vector = new float[3];
                    // At an odd row and even column the lookups take table row 1 for the top cells
                    // and row 0 for the bottom cells, so the pattern shifts with the pixel's
                    // position.
                    matrix[0,0] = DEMOSAICING_BGGR_MATRIX[idxBayerMatrix, mtj, mti];
                    matrix[0,1] = DEMOSAICING_BGGR_MATRIX[idxBayerMatrix, mtj, i3];
                    matrix[1,0] = DEMOSAICING_BGGR_MATRIX[idxBayerMatrix, i2, mti];
                    matrix[1,1] = DEMOSAICING_BGGR_MATRIX[idxBayerMatrix, i2, i3];
                    var div = new float[3];

                    // Sums the samples per target plane and counts them in div, so a plane that
                    // gets two cells is averaged over two.
                    for(h = 0;h< 2; ++h)
                    {
                        for(w=0; w<2; ++w)
                        {
                            plc = matrix[h, w];
                            val = vector[plc] + m_Data[index[h, w]];
                            vector[plc] = val;
                            div[plc]++;
                        }
                    }

                    for(plano = 0; plano < 3; ++plano)
                    {
                        // div is at least 1 for every plane because each layout uses all three
                        // planes.
                        ptmean = (float)(vector[plano] / div[plano]);
                        vector[plano] = ptmean;
                        tot += ptmean * ptmean;
                        if(ptmean > m_DeBayerd.m_Max[plano])
                            m_DeBayerd.m_Max[plano] = ptmean;
                        if(ptmean < m_DeBayerd.m_Min[plano])
                            m_DeBayerd.m_Min[plano] = ptmean;
                        m_DeBayerd.m_Sum[plano] += ptmean; ;
                    }
                    m_DeBayerd.m_Data[idx] = vector[0];
                    m_DeBayerd.m_Data[idx + 1]= vector[1];
                    m_DeBayerd.m_Data[idx + 2] = vector[2];
                    idx+=3;
                }
                // Skips the one output pixel per row that the inner loop left out, keeping idx at
                // y * width * 3 for the next row.
                idx+=3;
            }
            for(plano = 0; plano < 3; ++plano)
            {
                // Mean divides by m_Length, the count of all samples across the three planes, not
                // by the pixel count.
                m_DeBayerd.m_Mean[plano] = m_DeBayerd.m_Sum[plano] / m_DeBayerd.m_Length;
                m_DeBayerd.m_StdDev[plano] = (float)(Math.Sqrt(m_DeBayerd.m_Length * tot - m_DeBayerd.m_Sum[plano] * m_DeBayerd.m_Sum[plano]) / m_DeBayerd.m_Length);
            }
        }

        /// <summary>
        /// Converts the bitmap to a three-plane image and draws it with the RawImage overload.
        /// </summary>
        public  void DrawImage(Bitmap img, int X, int Y)
        {
           
            RawImage n1 = new RawImage(img);
            DrawImage(n1, X, Y);
            n1.Dispose();
        }
        /// <summary>
        /// Overwrites this image with img, placing img's top-left pixel at (X, Y); only the right
        /// and bottom edges are clipped. m_Sum is adjusted sample by sample, while min, max, mean
        /// and deviation are left as they were.
        /// </summary>
        public  void DrawImage(RawImage img, int X, int Y)
        {
            int j;
            float val;
            int x, y, k, w;
            int p =0;

            // Drawing stops at this image's bottom and right edges or at img's end, whichever
            // comes first.
            int ymax = Math.Min(Height, img.Height + Y);
            int xmax = Math.Min(Width, img.Width + X);
            w =0;
            // Source samples to skip at the end of each img row when it runs past the right edge;
            // img width 10 at X = 95 in a 100-wide 3-plane image gives (10 + 95 - 100) * 3 = 15,
            // the five pixels that do not fit.
            if(img.Width + X > Width)
                w =  (img.Width + X - Width) * img.m_ColorPlanes ;
            
            for (y = Y, p = 0; y < ymax; ++y)
            {
                k = m_Stride * y + X * m_ColorPlanes;
                for (x = X; x < xmax; ++x)
                {
                    val = 0;
                    j = 0;
                    // Copies as many planes as both images have; p only moves through source
                    // samples actually read.
                    while(j < m_ColorPlanes && j < img.m_ColorPlanes)
                    {
                        val = img.Data[p];
                        m_Sum[j] -= Data[k];
                        Data[k] = val;
                        m_Sum[j] += val;
                        ++j;
                        ++k;
                        ++p;
                    }
                    // When this image has more planes than img, the last copied value fills the
                    // rest, so a gray source draws as equal planes.
                    while(j < m_ColorPlanes)
                    {
                        m_Sum[j] -= Data[k];
                        Data[k] = val;
                        m_Sum[j] += val;
                        ++j;
                        ++k;
                    }
                    // Skips the two extra source samples per pixel, which matches a three-plane
                    // source drawn into a one-plane target.
                    if(img.m_ColorPlanes > m_ColorPlanes)
                        p += 2;
                }
                p += w;
            }
        }  

        /// <summary>
        /// Mirrors every sample around 1, so 0.2 becomes 0.8; this fits data already scaled to
        /// 0..1.
        /// </summary>
        public  void Invert()
        {
            int i;

            for (i = 0; i < m_Length; i++)
            {
                m_Data[i] = 1f - m_Data[i];
            }

        }
        public  void Multiply(float factor)
        {
            int i;

            for (i = 0; i < m_Length; ++i)
            {
                m_Data[i] *= factor;
            }
        }
        public  void Substract(float val)
        {
            int i;

            for (i = 0; i < m_Length; i++)
            {
                m_Data[i] -= val;
            }
         
        }
        /// <summary>
        /// A zero divisor is swapped for 1e-12, so 0.5 becomes 5e11 instead of infinity.
        /// </summary>
        public  void Divide(float n)
        {
            if (n == 0)
                n = 0.000000000001f;
            for (int i = 0; i < m_Length; ++i)
            {
                m_Data[i] /= n;
            }
        }

        public void Divide(Bitmap img)
        {
            RawImage n = new RawImage(img);
            Divide(n);
        }
        /// <summary>
        /// Divides sample by sample; wherever F holds zero, the result is set to 0 instead of
        /// dividing. F must have at least Count samples.
        /// </summary>
        public  void Divide(RawImage F)
        {
            for (int i = 0; i < m_Length; i++)
            {
                if (F.Data[i] == 0)
                {
                    m_Data[i] = 0;
                    continue;
                }
                m_Data[i] = m_Data[i] / F.Data[i];
            }
        }

        public void Add(Bitmap img)
        {
            RawImage n = new RawImage(img);
            Add(n);
            n.Dispose();
        }
        /// <summary>
        /// Adds sample by sample; F must have at least Count samples in the same layout.
        /// </summary>
        public  void Add(RawImage F)
        {
            int i;
            for (i = 0; i < m_Length; i++)
            {
                m_Data[i] += F.Data[i];
            }
        }
        public void Add(Bitmap img, Point despl, Point dest)
        {
            RawImage n = new RawImage(img);
            Add(n, despl, dest);
            n.Dispose();
        }
        /// <summary>
        /// Works in two passes through a copy of F's samples: first this image, shifted by despl,
        /// is added into the copy; then the copy is written back into this image, shifted by dest.
        /// F must have the same size and plane count as this image.
        /// </summary>
        public void Add(RawImage F, Point despl, Point dest)
        {
            int i, j;
            int k = 0;
            // Working on a copy keeps F unchanged, and it means the second pass reads sums instead
            // of values it has already overwritten.
            float[] fd = (float[])F.Data.Clone();
            for (i = 0; i < m_Height; ++i)
            {
                int idx1 = (i - despl.Y) * m_Stride;
                for (j = 0; j< m_Stride; ++j)
                {
                    // With despl.X = 1 the sample at column j receives this image's sample one
                    // pixel to the left; where the shifted position falls outside, the copy keeps
                    // F's value alone.
                    if(j - despl.X * m_ColorPlanes >= 0 && j - despl.X * m_ColorPlanes < m_Stride && i - despl.Y >= 0 && i - despl.Y < m_Height)
                        fd[k] += m_Data[idx1 + (j - despl.X * m_ColorPlanes)];
                    ++k;
                }
            }
            k = 0;
            for (i = 0; i < m_Height; ++i)
            {
                // Writes the sum for pixel (x, y) to (x + dest.X, y + dest.Y); anything that lands
                // outside is dropped, and pixels not reached keep their old values.
                int idx1 = (i + dest.Y) * m_Stride;
                for (j = 0; j< m_Stride; ++j)
                {
                    if(j + dest.X * m_ColorPlanes >= 0 && j + dest.X * m_ColorPlanes < m_Stride && i + dest.Y >= 0 && i + dest.Y < m_Height)
                        m_Data[idx1 + (j + dest.X * m_ColorPlanes)]  = fd[k];
                    ++k;
                }
            }
        }
        
        public void Substract(Bitmap img)
        {
            RawImage n = new RawImage(img);
            Substract(n);
            n.Dispose();
        }
        /// <summary>
        /// Subtracts sample by sample; F must have at least Count samples in the same layout.
        /// </summary>
        public void Substract(RawImage F)
        {
            int i;
            for (i = 0; i < m_Length; i++)
            {
                m_Data[i] -= F.Data[i];
            }
        }

        /// <summary>
        /// Refreshes the statistics, then maps each plane linearly so that its lower bound goes to
        /// 0 and mean + factor * deviation goes to 1; results are not clamped, so they can fall
        /// outside 0..1.
        /// </summary>
        public void StdDevHist(float factor)
        {
            GetInfo();
            float[] min = new float[m_ColorPlanes];
            int i;
            // The lower bound is the mean minus two deviations, but never below the plane's
            // minimum.
            for(i = 0; i< m_ColorPlanes; ++i)
                min[i] = Math.Max(m_Min[i], m_Mean[i] - m_StdDev[i] * 2.0f);
                
            float[] max = new float[m_ColorPlanes];
            for(i = 0; i< m_ColorPlanes; ++i)
                max[i] = m_Mean[i] + m_StdDev[i] * factor;

            
            float[] diff = new float[m_ColorPlanes];
            for(i = 0; i< m_ColorPlanes; ++i)
                diff[i] = (float) (max[i] - min[i]);
                
            int y, n, p;
            p =0;
            for(y =0; y < m_Height; ++y)
            {    
                for (int x = 0; x < m_Width; ++x)
                {
                    n =0 ;
                    while(n < m_ColorPlanes)
                    {
                        // Example: mean 0.3, deviation 0.05, minimum 0.1 and factor 3 give the
                        // bounds 0.2 and 0.45, so 0.3 maps to (0.3 - 0.2) / 0.25 = 0.4.
                        m_Data[p] = (m_Data[p] - min[n]) / diff[n];
                        ++n;
                        ++p;
                    }       
                }
            }
            
        }
        /// <summary>
        /// Like the one-argument overload, but both bounds are set by deviation multiples and kept
        /// within the plane's actual minimum and maximum.
        /// </summary>
        public void StdDevHist(float fmin, float fmax)
        {
            
            GetInfo();
            
            float[] min = new float[m_ColorPlanes];
            int i;
            for(i = 0; i< m_ColorPlanes; ++i)
                min[i] = Math.Max(m_Min[i], m_Mean[i] - m_StdDev[i] * fmin);
                
            float[] max = new float[m_ColorPlanes];
            // A constant plane has a deviation of 0, so both bounds equal the value and the
            // division below is 0 / 0, which gives NaN.
            for(i = 0; i< m_ColorPlanes; ++i)
                max[i] = Math.Min(m_Max[i], m_Mean[i] + m_StdDev[i] * fmax);

            float[] diff = new float[m_ColorPlanes];
            for(i = 0; i< m_ColorPlanes; ++i)
                diff[i] = max[i] - min[i];

            int y, n, p =0;
            for(y =0; y < m_Height; ++y)
            {    
                for (int x = 0; x < m_Width; ++x)
                {
                    n =0 ;
                    while(n < m_ColorPlanes)
                    {
                        // Statistics are not refreshed after the remap, so they still describe the
                        // data before the stretch.
                        m_Data[p] = (m_Data[p] - min[n]) / diff[n];
                        ++n;
                        ++p;
                    }       
                }
            }

        }
        /// <summary>
        /// Maps vmin to 0 and vmax to 1 for every sample; with vmin 0.1 and vmax 0.5, 0.3 becomes
        /// 0.5. Results are not clamped.
        /// </summary>
        public  void HistoStretch(float vmin, float vmax)
        {
            int i;
            float diff = vmax - vmin;
            
            for (i = 0; i < m_Length; ++i)
            {
                m_Data[i] = (m_Data[i] - vmin) / diff;
            }

        }
        /// <summary>
        /// Applies v^(1/val) through a lookup table with 32769 steps across 0..1, so outputs are
        /// quantized and inputs outside 0..1 are clamped first.
        /// </summary>
        public  void Gamma(float val)
        {
            
            int i;
            int scale = 32768;
            // scale + 1 entries, so that an input of exactly 1.0, which gives index 32768, stays
            // inside the table.
            float[] gamma_Table = new float[scale + 1];

            for (i = 0; i <= scale; i++)
            {
                gamma_Table[i] = (float)Math.Pow((float)i / scale, 1.0 / val);
            }
            int n;
            for (i = 0; i <  m_Length; ++i )
            {
                // Example with val 2: 0.25 gives index 8192, and that entry is 0.25^0.5 = 0.5;
                // negative inputs map to index 0 and inputs above 1 map to the last entry.
                n = (int)(Math.Max(0.0, Math.Min(1.0, (double) m_Data[i])) * scale);
                float v = gamma_Table[n];
                m_Data[i] = v;
            }
                
        }
        /// <summary>
        /// Scales distances from 0.5 by (100 + val) / 100; values outside -100..100 leave the image
        /// unchanged.
        /// </summary>
        public  void Contrast(float val)
        {
            if(val < -100 || val > 100) 
                return;
            // val 50 gives 1.5, so 0.7 becomes 0.8; val -100 gives 0, so every sample becomes 0.5.
            float n = (100 + val) / 100f;
            for (int i = 0; i < m_Length; ++i )
            {
                float v = (m_Data[i] - 0.5f) * n + 0.5f;
                m_Data[i] = v;
            }   
        }

        public  int Count()
        {
            return m_Length;
        }
        /// <summary>
        /// Replaces the pixel array with the Data of the image returned by GaussianBlur.Apply;
        /// sizes and statistics are left untouched.
        /// </summary>
        public  void Blur(float rad)
        {
            var blur = new GaussianBlur(rad);
            RawImage tmp = blur.Apply(this);
            m_Data = null;
            m_Data = tmp.Data;
        }
        /// <summary>
        /// Recomputes per-plane minimum, maximum, sum, mean and population deviation over every
        /// pixel; the other in-place operations depend on this call to bring the statistics up to
        /// date.
        /// </summary>
        public void GetInfo()
        {
            int i, j;
            
            float d;
            float[] imgsum2 = new float[m_ColorPlanes];
                        
            for(j=0; j< m_ColorPlanes; ++j)
            {
                // Starting from the extreme float values means the first sample sets both bounds,
                // even when samples are negative.
                m_Min[j] = float.MaxValue;
                m_Max[j] = float.MinValue;
                imgsum2[j] = 0;
                m_Sum[j] = 0;
            }
            int y=0, idx = 0;
            while(y < m_Height)
            {
                int x = 0;
                while(x <  m_Width)
                {
                    j =0;
                    while(j < m_ColorPlanes)
                    {
                        d = m_Data[idx];
                        if(m_Min[j] > d)
                            m_Min[j] = d;
                        if(m_Max[j] < d)
                            m_Max[j] = d;
                        m_Sum[j] += d;
                        imgsum2[j] += d * d;
                        ++j;
                        ++idx;
                    }
                    ++x;
                   
                }
                ++y;
            }
            for(i = 0; i < m_ColorPlanes; ++i)
            {
                m_Mean[i] = m_Sum[i] / (m_Width * m_Height);
                // Variance as the mean of the squares minus the square of the mean: for 0.2 and
                // 0.4 this is 0.1 - 0.09 = 0.01, so the deviation is 0.1.
                imgsum2[i] =  imgsum2[i] / (m_Width * m_Height) - m_Mean[i] * m_Mean[i];
                m_StdDev[i] = (float)Math.Sqrt(imgsum2[i]);
            }
        }

        /// <summary>
        /// The setters write a single plane's entry; i must be below the length of the matching
        /// array.
        /// </summary>
        public void SetImageSum(float v, int i)
        {
            m_Sum[i] = v;
        }
        public void SetImageMean(float v, int i)
        {
            m_Mean[i] = v;
        }
        public void SetImageStdDev(float v, int i)
        {
            m_StdDev[i] = v;
        }
        public void SetImageMin(float v, int i)
        {
            m_Min[i] = v;
        }
        public void SetImageMax(float v, int i)
        {
            m_Max[i] = v;
        }
        /// <summary>
        /// Returns the float statistic widened to double.
        /// </summary>
        public double GetImageMin(int i)
        {
            return m_Min[i];
        }
        public double GetImageMax(int i)
        {
            return m_Max[i];
        }
    }
}
