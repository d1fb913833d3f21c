using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Text;
using StarManager;
using Xunit;

public class StarManagerTests : IDisposable
{
    readonly string dir = Path.Combine(Path.GetTempPath(), "fits" + Guid.NewGuid().ToString("N"));

    public StarManagerTests() { Directory.CreateDirectory(dir); }
    public void Dispose() { Directory.Delete(dir, true); }

    const int W = 5, H = 3;
    static int Pixel(int x, int y) => 1000 + 7 * x + 1000 * y;

    // A FITS file written the standard way: 80-byte cards in 2880-byte blocks padded with blanks,
    // big-endian data padded with zeros.
    string WriteFits(string name, int bitpix, IEnumerable<string> extraCards, Func<int, int, byte[]> pixel)
    {
        var cards = new List<string> { "SIMPLE  =                    T", "BITPIX  = " + bitpix.ToString().PadLeft(20),
            "NAXIS   =                    2", "NAXIS1  = " + W.ToString().PadLeft(20), "NAXIS2  = " + H.ToString().PadLeft(20) };
        cards.AddRange(extraCards);
        cards.Add("END");
        var bytes = new List<byte>(Encoding.ASCII.GetBytes(string.Concat(cards.Select(c => c.PadRight(80)))));
        while (bytes.Count % 2880 != 0) bytes.Add((byte)' ');
        for (int y = 0; y < H; y++)
            for (int x = 0; x < W; x++)
                bytes.AddRange(pixel(x, y));
        while (bytes.Count % 2880 != 0) bytes.Add(0);
        string path = Path.Combine(dir, name);
        File.WriteAllBytes(path, bytes.ToArray());
        return path;
    }

    static byte[] BigEndian(byte[] b) { Array.Reverse(b); return b; }

    float[] Opened(string path)
    {
        var fit = new ImageFITFast();
        Assert.True(fit.Open(path), fit.LastError);
        Assert.Equal(W, fit.image.Width);
        Assert.Equal(H, fit.image.Height);
        return fit.image.Data;
    }

    static float[] Expected() => Enumerable.Range(0, W * H).Select(i => (float)Pixel(i % W, i / W)).ToArray();

    [Fact]
    public void EachSaveVariantWritesAFileThatOpensWithItsPixelsAndHeader()
    {
        int[,] data = new int[W, H];
        ushort[,] data16 = new ushort[W, H];
        byte[] bigEndian = new byte[W * H * 2];
        float[] mono = new float[W * H];
        for (int y = 0; y < H; y++)
            for (int x = 0; x < W; x++)
            {
                data[x, y] = data16[x, y] = (ushort)Pixel(x, y);
                mono[y * W + x] = Pixel(x, y);
                ushort v = (ushort)(Pixel(x, y) ^ 32768);
                bigEndian[2 * (y * W + x)] = (byte)(v >> 8);
                bigEndian[2 * (y * W + x) + 1] = (byte)v;
            }
        var saves = new Dictionary<string, Func<ImageFITFast, string, bool>>
        {
            ["Save"] = (f, p) => { double a = 0; return f.Save(p, ref data, ref a); },
            ["SaveMem"] = (f, p) => { double a = 0; return f.SaveMem(p, ref data, ref a); },
            ["Save16NoAverage"] = (f, p) => f.Save16NoAverage(p, ref data16),
            ["Save16MemNoAverage"] = (f, p) => f.Save16MemNoAverage(p, ref data16),
            ["Save16MemXORNoAverage"] = (f, p) => f.Save16MemXORNoAverage(p, ref bigEndian),
            ["Save16MemXORNoAverage2"] = (f, p) => f.Save16MemXORNoAverage2(p, ref bigEndian),
            ["SaveMonoArray"] = (f, p) => f.SaveMonoArray(p, ref mono),
            ["SaveMemXOR"] = (f, p) => { double a = 0; return f.SaveMemXOR(p, ref data, ref a); },
            ["SaveMemXOR2"] = (f, p) => { double a = 0; return f.SaveMemXOR2(p, ref data, ref a); },
            ["SaveMemXOR16"] = (f, p) => { double a = 0; return f.SaveMemXOR16(p, ref data16, ref a); },
        };
        foreach (var save in saves)
        {
            var fit = new ImageFITFast { image = new RawImage(W, H, 1), Exposure = 30.5, BinningX = 2, BinningY = 2, Object = "M31", Filter = "Ha" };
            fit.InitHeaderOLD();
            string path = Path.Combine(dir, save.Key + ".fit");
            Assert.True(save.Value(fit, path), save.Key);
            Assert.True(save.Value(fit, path), save.Key);   // saving twice must not add a second END

            byte[] file = File.ReadAllBytes(path);
            string header = Encoding.ASCII.GetString(file, 0, 2880);
            Assert.Equal(0, file.Length % 2880);
            Assert.Equal(2 * 2880, file.Length);
            Assert.Single(Enumerable.Range(0, 36), i => header.Substring(i * 80, 8) == "END     ");
            Assert.DoesNotContain('\0', header);
            Assert.All(file.Skip(2880 + W * H * 2), b => Assert.Equal(0, b));

            var back = new ImageFITFast();
            Assert.True(back.Open(path), save.Key);
            Assert.Equal(Expected(), back.image.Data);
            Assert.Equal(30.5, back.Exposure);
            Assert.Equal(2, back.BinningX);
            Assert.Equal(2, back.BinningY);
            Assert.Equal("M31", back.Object);
            Assert.Equal("Ha", back.Filter);
            Assert.Equal(16, back.BitPixel);
        }
    }

    [Fact]
    public void OpensFilesWrittenByOthers()
    {
        var comments = Enumerable.Range(0, 40).Select(i => "COMMENT written by the test " + i);
        string u16 = WriteFits("u16.fit", 16, comments.Concat(new[] { "BZERO   =                32768", "EXPTIME =                  120", "OBJECT  = 'NGC 7000'", "DATE-OBS= '2016-08-28T02:38:28.014'" }),
            (x, y) => BigEndian(BitConverter.GetBytes((short)(Pixel(x, y) - 32768))));
        string i32 = WriteFits("i32.fit", 32, new string[0], (x, y) => BigEndian(BitConverter.GetBytes(Pixel(x, y) * 1000)));
        string f32 = WriteFits("f32.fit", -32, new string[0], (x, y) => BigEndian(BitConverter.GetBytes(Pixel(x, y) + 0.25f)));
        string u8 = WriteFits("u8.fit", 8, new string[0], (x, y) => new[] { (byte)(x + 10 * y) });
        string scaled = WriteFits("scaled.fit", 16, new[] { "BZERO   =                 1000", "BSCALE  =                    2", "XPIXSZ  =                    5" },
            (x, y) => BigEndian(BitConverter.GetBytes((short)(Pixel(x, y) - 1000))));

        Assert.Equal(Expected(), Opened(u16));
        var fit = new ImageFITFast();
        fit.Open(u16);
        Assert.Equal("NGC 7000", fit.Object);
        Assert.Equal(120.0, fit.Exposure);
        Assert.Equal(new DateTime(2016, 8, 28, 2, 38, 28), fit.DateObs);
        Assert.Equal(1000f, fit.image.Min[0]);
        Assert.Equal(3028f, fit.image.Max[0]);

        Assert.Equal(Expected().Select(v => v * 1000), Opened(i32));
        Assert.Equal(Expected().Select(v => v + 0.25f), Opened(f32));
        Assert.Equal(Enumerable.Range(0, W * H).Select(i => (float)(i % W + 10 * (i / W))), Opened(u8));
        // Integer-form BZERO, BSCALE and pixel size are read as numbers.
        Assert.Equal(Expected().Select(v => 2 * v - 1000), Opened(scaled));
        fit.Open(scaled);
        Assert.Equal(5.0, fit.PixelSizeX);
    }

    [Fact]
    public void ATruncatedFileIsNotOpened()
    {
        string path = WriteFits("t.fit", 16, new string[0], (x, y) => BigEndian(BitConverter.GetBytes((short)Pixel(x, y))));
        byte[] all = File.ReadAllBytes(path);
        File.WriteAllBytes(path, all.Take(2880 + 10).ToArray());
        Assert.False(new ImageFITFast().Open(path));
    }

    [Fact]
    public void ImageStatistics()
    {
        ushort[,] data = new ushort[W, H];
        for (int y = 0; y < H; y++)
            for (int x = 0; x < W; x++)
                data[x, y] = (ushort)Pixel(x, y);
        var raw = new RawImage(W, H, 1);
        raw.FromASCOMData16(ref data);
        float[] v = Expected();
        double mean = v.Average(), std = Math.Sqrt(v.Select(p => (p - mean) * (p - mean)).Average());
        Assert.Equal(1000f, raw.Min[0]);
        Assert.Equal(3028f, raw.Max[0]);
        Assert.Equal(mean, raw.Mean[0], 2);
        Assert.Equal(std, raw.StdDev[0], 1);
        raw.GetInfo();
        Assert.Equal(1000f, raw.Min[0]);
        Assert.Equal(std, raw.StdDev[0], 1);

        var floatRaw = new FloatImageRaw(raw);
        Assert.Equal(1000f, floatRaw.Min[0]);
        Assert.Equal(3028f, floatRaw.Max[0]);
        Assert.Equal(mean, floatRaw.Mean[0], 2);

        var normalised = new FloatImage(raw, 4000);
        Assert.Equal(0.25f, normalised.Min[0], 4);
        Assert.Equal(3028f / 4000, normalised.Max[0], 4);
        Assert.Equal(mean / 4000, normalised.Mean[0], 4);
        // An image loaded from an array takes the array's size.
        float[,] maxim = new float[W, H];
        maxim[W - 1, H - 1] = 2000;
        var fromMaxim = new FloatImage();
        fromMaxim.FromMaximArray(ref maxim, 4000);
        var rawFromMaxim = new FloatImageRaw();
        rawFromMaxim.FromMaximArray(ref maxim);
        Assert.Equal(W * H, fromMaxim.Count());
        Assert.Equal(0.5f, fromMaxim.Max[0]);
        Assert.Equal(W * H, rawFromMaxim.Count());
        Assert.Equal(2000f, rawFromMaxim.Max[0]);
        raw.ToGray();
        Assert.Equal(1000f, raw.Min[0]);

        // Each plane's mean is over that plane's own pixels (a 24-bit bitmap holds blue, green, red).
        var bmp = new Bitmap(3, 2);
        using (var g = Graphics.FromImage(bmp)) g.Clear(Color.FromArgb(200, 100, 90));
        float[] planes = { 90 / 255f, 100 / 255f, 200 / 255f };
        var rgb = new RawImage(bmp);
        var rgbFloat = new FloatImage(bmp);
        var rgbFloatRaw = new FloatImageRaw(bmp);
        rgbFloat.GetInfo();
        rgbFloatRaw.GetInfo();
        for (int n = 0; n < 3; n++)
        {
            Assert.Equal(planes[n], rgb.Mean[n], 3);
            Assert.Equal(planes[n], new RawImage(rgb).Mean[n], 3);
            Assert.Equal(planes[n], new FloatImageRaw(rgb).Mean[n], 3);
            Assert.Equal(planes[n], rgbFloat.Mean[n], 3);
            Assert.Equal(planes[n], rgbFloatRaw.Mean[n], 3);
            Assert.Equal(planes[n], ((RawImage)rgb.Clone(new Rectangle(1, 0, 2, 2))).Mean[n], 3);
        }
    }

    [Fact]
    public void ColourImagesArePastedAndShiftedPlaneByPlane()
    {
        var bmp = new Bitmap(4, 2);
        bmp.SetPixel(1, 0, Color.White);
        bmp.SetPixel(2, 1, Color.FromArgb(51, 102, 153));
        int white = Color.White.ToArgb(), blue = Color.FromArgb(51, 102, 153).ToArgb();
        // Pasted into a narrower image: each row is cut at its right edge.
        var pasted = new Func<Bitmap>[]
        {
            () => { var img = new FloatImage(3, 2); img.DrawImage(bmp, 0, 0); return img.ToBitmap(); },
            () => { var img = new FloatImageRaw(3, 2); img.DrawImage(bmp, 0, 0); return img.ToBitmap(); },
            () => { var img = new RawImage(3, 2); img.DrawImage(bmp, 0, 0); return img.ToBitmap(); },
        };
        // Added to itself one pixel to the right.
        var shifted = new Func<Bitmap>[]
        {
            () => { var img = new FloatImage(bmp); img.Add(bmp, new Point(1, 0), new Point(0, 0)); return img.ToBitmap(); },
            () => { var img = new FloatImageRaw(bmp); img.Add(bmp, new Point(1, 0), new Point(0, 0)); return img.ToBitmap(); },
            () => { var img = new RawImage(bmp); img.Add(bmp, new Point(1, 0), new Point(0, 0)); return img.ToBitmap(); },
        };
        foreach (Bitmap result in pasted.Select(f => f()))
        {
            Assert.Equal(white, result.GetPixel(1, 0).ToArgb());
            Assert.Equal(blue, result.GetPixel(2, 1).ToArgb());
        }
        foreach (Bitmap result in shifted.Select(f => f()))
        {
            Assert.Equal(white, result.GetPixel(2, 0).ToArgb());
            Assert.Equal(blue, result.GetPixel(3, 1).ToArgb());
        }
    }

    [Fact]
    public void BitmapConversionAndBlur()
    {
        var bmp = new Bitmap(4, 2);
        bmp.SetPixel(1, 0, Color.FromArgb(255, 255, 255));
        bmp.SetPixel(2, 1, Color.FromArgb(51, 102, 153));
        var img = new RawImage(bmp);
        Assert.Equal(3, img.ColorPlanes);
        Bitmap back = img.ToBitmap();
        Assert.Equal(Color.FromArgb(255, 255, 255).ToArgb(), back.GetPixel(1, 0).ToArgb());
        Assert.Equal(Color.FromArgb(51, 102, 153).ToArgb(), back.GetPixel(2, 1).ToArgb());

        var one = new RawImageSTF(9, 9);
        one.Data[4 * 9 + 4] = 81;
        RawImage blurred = new GaussianBlur(1).Apply(one);
        Assert.Equal(1, blurred.ColorPlanes);
        Assert.Equal(81, blurred.Data.Length);
        Assert.True(blurred.Data[4 * 9 + 4] < 81 && blurred.Data[4 * 9 + 5] > 0);
        Assert.Equal(81, blurred.Data.Sum(), 0);
    }
}
