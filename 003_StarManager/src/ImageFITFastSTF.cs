/*
 * Loads FITS images into a RawImageSTF and writes 16-bit FITS files back out, keeping the parsed
 * header as a list of 80-byte cards in the shared header field. Every Open method follows one
 * path: it parses cards with GetHeader up to END, reads the image size and sample width from
 * NAXIS1, NAXIS2 and BITPIX, and rejects files too short for the pixels via PixelDataFits. It then
 * skips to the next 2880-byte boundary and decodes big-endian samples through BZERO and BSCALE
 * into image.Data; most of the Open methods also compute min, max, sum, mean and standard
 * deviation. The keyword properties search that same header list through IndexOfHeader on every
 * read, so they reflect whichever file was opened last. Saving needs image set first: when no
 * header exists InitHeader builds one, END is appended, and pixels are written offset by 32768 as
 * big-endian Int16.
 */
using System;
using System.IO;
using System.Collections.Generic;

namespace StarManager
{
	/// <summary>
	/// Certain keywords that are recognized by this class, are exposed as publich properties
	/// But only for reading from the header
	/// </summary>
    public class ImageFITFastSTF
    {    
		/// <summary>
		/// Replaced by a new RawImageSTF on every successful decode in the Open methods; both Save
		/// methods return false while it is null.
		/// </summary>
		public RawImageSTF image;
		
		/// <summary>
		/// For the keyword properties these backing fields act only as a cache. Each getter
		/// recomputes its field from the header on every read, so a value assigned through a setter
		/// is overwritten by the next get, either with the header value or with the getter's
		/// default.
		/// </summary>
		double focalLenght;
		int bitPixel;
		string imgType;        
		double pixelSizeX;
        double pixelSizeY;
        int binningX;
        int binningY;
        double exposure;
        string rigthAscention;
        string declination;
        DateTime dateObs;
        string instrument;
        string telescope;
        string observer;
        string object_;
        string filter;        
        /// <summary>
        /// Cards in file order. When filled by GetHeader the list is either empty or starts with
        /// SIMPLE, because parsing stops at once if the first card is anything else. It stays null
        /// until a read, InitHeader or the Header setter assigns it.
        /// </summary>
        List<FITheaderItem> header;
        private string soft;
        private string creator;
        
        /// <summary>
        /// The date 1900-01-01 serves as the "not set" marker: InitHeader writes DATE-OBS only when
        /// dateObs differs from it, and the DateObs getter returns it when the keyword is missing
        /// or cannot be parsed.
        /// </summary>
        public ImageFITFastSTF()
        {           
			/// initial dummy values
            dateObs = new DateTime(1900, 1, 1);
            rigthAscention = string.Empty;
            declination = string.Empty;
            pixelSizeX = 0;
            pixelSizeY = 0;
            focalLenght = 0;
            binningX = 1;
            binningY = 1;

            // Soft and Creator default to the full type name of this class until a caller assigns
            // other text.
            soft = this.GetType().FullName;
            creator = this.GetType().FullName;
            instrument = string.Empty;
            telescope = string.Empty;
            observer = string.Empty;
            object_ = string.Empty;
            filter = string.Empty;
        }

        public double FocalLenght
        {
            get
            {
                focalLenght = 0;
                try
                {
                    int indexOfParam = IndexOfHeader(FitsKeywords.FOCALLEN);
                    if (indexOfParam >= 0)
                    {
                        focalLenght = Convert.ToDouble(header[indexOfParam].value);
                    }
                }
                catch
                {
                    focalLenght = 0;
                }
                return focalLenght;
            }
            set
            {
                focalLenght = value;
            }
        }

        /// <summary>
        /// The unboxing cast succeeds only when the card value was stored as a boxed int; any other
        /// type throws and is caught, giving 0, as does a missing BITPIX card.
        /// </summary>
        public int BitPixel
        {
            get
            {
                bitPixel = 0;
                try
                {
                    int indexOfParam = IndexOfHeader(FitsKeywords.BITPIX);
                    if (indexOfParam >= 0)
                    {
                        bitPixel = (int)header[indexOfParam].value;
                    }
                }
                catch
                {
                    bitPixel = 0;
                }
                return bitPixel;
            }
            set
            {
                bitPixel = value;
            }
        }

        /// <summary>
        /// Returns an empty string when IMAGETYP is missing or its value is not a string.
        /// </summary>
        public string ImgType
        {
            get
            {
                imgType = string.Empty;
                try
                {
                    int indexOfParam = IndexOfHeader(FitsKeywords.IMAGETYP);
                    if (indexOfParam >= 0)
                    {
                        imgType = (string)header[indexOfParam].value;
                    }
                }
                catch
                {
                    imgType = string.Empty;
                }
                return imgType;
            }
            set
            {
                imgType = value;
            }
        }

        /// <summary>
        /// Unlike FocalLenght, this getter does not reset the field first. When none of the three
        /// keywords is present, it returns whatever pixelSizeX already held: 0 from the
        /// constructor, the last header value, or a value assigned through the setter. A failed
        /// cast sets it to 0.
        /// </summary>
        public double PixelSizeX
        {
            get
            {
                try
                {
                    int indexOfParam = IndexOfHeader(FitsKeywords.XPIXSZ);
                    // XPIXSZ is preferred, and PIXSIZE1 is tried only when XPIXSZ is absent; both
                    // values are taken unscaled.
                    if (indexOfParam < 0) indexOfParam = IndexOfHeader(FitsKeywords.PIXSIZE1);
                    if (indexOfParam >= 0)
                    {
                        pixelSizeX = (double)header[indexOfParam].value;
                    }
                    else if ((indexOfParam = IndexOfHeader(FitsKeywords.PIXELSZX)) >= 0)
                    {
                        // PIXELSZX is used only as a last resort and is multiplied by 1000, so a
                        // stored 0.0054 becomes 5.4. The value must be a boxed double, otherwise
                        // the cast throws and the catch yields 0.
                        pixelSizeX = (double)header[indexOfParam].value * 1000.0;
                    }
                }
                catch
                {
                    pixelSizeX = 0;
                }
                return pixelSizeX;
            }
            set
            {
                pixelSizeX = value;
            }
        }

        /// <summary>
        /// Mirrors PixelSizeX with YPIXSZ, then PIXSIZE2, then PIXELSZY times 1000. The field keeps
        /// its previous value when none of the three keywords exists.
        /// </summary>
        public double PixelSizeY
        {
            get
            {
                try
                {
                    int indexOfParam = IndexOfHeader(FitsKeywords.YPIXSZ);
                    if (indexOfParam < 0) indexOfParam = IndexOfHeader(FitsKeywords.PIXSIZE2);
                    if (indexOfParam >= 0)
                    {
                        pixelSizeY = (double)header[indexOfParam].value;
                    }
                    else if ((indexOfParam = IndexOfHeader(FitsKeywords.PIXELSZY)) >= 0)
                    {
                        pixelSizeY = (double)header[indexOfParam].value * 1000.0;
                    }
               }
                catch
                {
                    pixelSizeY = 0;
                }
                return pixelSizeY;
            }
            set
            {
                pixelSizeY = value;
            }
        }

        /// <summary>
        /// A missing keyword leaves binningX unchanged (1 from the constructor unless set). A value
        /// not stored as a boxed int throws, and the catch resets it to 1.
        /// </summary>
        public int BinningX
        {
            get
            {
                try
                {
                    int indexOfParam = IndexOfHeader(FitsKeywords.XBINNING);
                    if (indexOfParam >= 0)
                    {
                        binningX = (int)header[indexOfParam].value;
                    }
                }
                catch
                {
                    binningX = 1;
                }
                return binningX;
            }
            set
            {
                binningX = value;
            }
        }

        /// <summary>
        /// Follows the same pattern as BinningX: when the card is missing the last value is kept,
        /// and a failed cast resets it to 1.
        /// </summary>
        public int BinningY
        {
            get
            {
                try
                {
                    int indexOfParam = IndexOfHeader(FitsKeywords.XBINNING);
                    if (indexOfParam >= 0)
                    {
                        binningY=(int)header[indexOfParam].value;
                    }
                }
                catch
                {
                    binningY = 1;
                }
                return binningY;
            }
            set
            {
                binningY = value;
            }
        }

        /// <summary>
        /// A missing EXPOSURE card keeps the previous value (0 initially). A value not boxed as
        /// double, for example an integer card, makes the cast throw and returns -1, so callers can
        /// tell a bad card from an absent one.
        /// </summary>
        public double Exposure
        {
            get
            {
                try
                {
                    int indexOfParam = IndexOfHeader(FitsKeywords.EXPOSURE);
                    if (indexOfParam >= 0)
                    {
                        exposure = (double)header[indexOfParam].value;
                    }
                }
                catch
                {
                    exposure = -1;
                }
                return exposure;
            }
            set
            {
                exposure = value;
            }
        }

        /// <summary>
        /// Reset to empty on each read and filled only from OBJCTRA. This getter has no try/catch,
        /// so if the card value is not a string, the cast exception reaches the caller.
        /// </summary>
        public string RightAscention
        {
            get
            {
                rigthAscention = String.Empty;
                int indexOfParam = IndexOfHeader(FitsKeywords.OBJCTRA);
                if (indexOfParam >= 0)
                {
                    rigthAscention = (string)header[indexOfParam].value;
                }
                return rigthAscention;
            }
            set
            {
                rigthAscention = value;
            }
        }

        /// <summary>
        /// Same pattern as RightAscention, reading OBJCTDEC; again there is no catch around the
        /// string cast.
        /// </summary>
        public string Declination
        {
            get
            {
                declination = String.Empty;
                int indexOfParam = IndexOfHeader(FitsKeywords.OBJCTDEC);
                if (indexOfParam >= 0)
                {
                    declination = (string)header[indexOfParam].value;
                }
                return declination;
            }
            set
            {
                declination = value;
            }
        }

        /// <summary>
        /// Starts from the 1900-01-01 marker on each read, so a missing, malformed or out-of-range
        /// DATE-OBS always yields that marker. dateObs is assigned only after parsing has fully
        /// succeeded.
        /// </summary>
        public DateTime DateObs
        {
            get
            {
                dateObs = new DateTime(1900, 1, 1);
                int indexOfParam = IndexOfHeader(FitsKeywords.DATE_OBS);
                if (indexOfParam >= 0)
                {
                    try
                    {
                        // A numeric DATE-OBS is treated as a year only: a value of 2016.0 gives
                        // 2016-01-01 00:00:00, and any fraction is truncated by the int cast.
                        if (header[indexOfParam].type == typeof(double))
                        {
                            dateObs = new DateTime((int)(double)header[indexOfParam].value, 1, 1);
                        }
                        else
                        {
                            string inString = (string)header[indexOfParam].value;
                            // precise DATE-OBS like "2016-08-28T02:38:28.014"					
                            int year = int.Parse(inString.Substring(0, 4));
                            // The fixed offsets assume a YYYY-MM-DD prefix: characters 5-6 are the
                            // month and 8-9 the day. A shorter string throws from Substring and
                            // falls into the empty catch.
                            int month = int.Parse(inString.Substring(5, 2));
                            int day = int.Parse(inString.Substring(8, 2));

                            int hour = 0;
                            int min = 0;
                            int sec = 0;
                            // A string of 19 or more characters is read as YYYY-MM-DDTHH:MM:SS,
                            // with the time taken from positions 11, 14 and 17; anything after the
                            // seconds, such as ".014", is ignored.
                            if (inString.Length >= 19)
                            {
                                hour = int.Parse(inString.Substring(11, 2));
                                min = int.Parse(inString.Substring(14, 2));
                                sec = int.Parse(inString.Substring(17, 2));
                            }
                            else if ((indexOfParam = IndexOfHeader(FitsKeywords.TIME_OBS)) > 0)
                            {
                                inString = (string)header[indexOfParam].value;
                                hour = int.Parse(inString.Substring(0, 2));
                                min = int.Parse(inString.Substring(3, 2));
                                sec = int.Parse(inString.Substring(6, 2));
                            }
                            // The resulting DateTime has an Unspecified kind. The DateTime
                            // constructor throws on an impossible date such as month 13, which the
                            // catch turns into the marker date.
                            dateObs = new DateTime(year, month, day, hour, min, sec);
                        }
                    }
                    catch
                    {
                    }
                }
                return dateObs;
            }
            set
            {
                dateObs = value;
            }
        }

        /// <summary>
        /// Each of these string keyword properties goes through GetKeyWord, so a missing card or a
        /// non-string value reads as an empty string.
        /// </summary>
        public string Instrument
        {
            get
            {
                instrument = GetKeyWord(FitsKeywords.INSTRUME);
                return instrument;
            }
            set
            {
                instrument = value;
            }
        }

        public string Telescope
        {
            get
            {
                telescope = GetKeyWord(FitsKeywords.TELESCOP);
                return telescope;
            }
            set
            {
                telescope = value;
            }
        }

        public string Observer
        {
            get
            {
                observer = GetKeyWord(FitsKeywords.OBSERVER);
                return observer;
            }
            set
            {
                observer = value;
            }
        }

        public string Object
        {
            get
            {
                object_ = GetKeyWord(FitsKeywords.OBJECT_);
                return object_;
            }
            set
            {
                object_ = value;
            }
        }

        public string Filter
        {
            get
            {
                filter = GetKeyWord(FitsKeywords.FILTER);
                return filter;
            }
            set
            {
                filter = value;
            }
        }

        /// <summary>
        /// Read-only, with no backing field. It returns 0 when CBLACK is missing or not stored as a
        /// boxed int.
        /// </summary>
        public int CBLACK
        {
            get
            {
                int _cblack = 0;
                try
                {
                    int indexOfParam = IndexOfHeader(FitsKeywords.CBLACK);
                    if (indexOfParam >= 0)
                    {
                        _cblack=(int)header[indexOfParam].value;
                    }
                }
                catch
                {
                    _cblack = 0;
                }
                return _cblack;
            }
        }

        /// <summary>
        /// Defaults to DATAMAX, which itself falls back to 65535. The empty catch keeps that
        /// default when the CWHITE value is not an int.
        /// </summary>
        public int CWHITE
        {
            get
            {
                int _cwhite = DATAMAX;
                try
                {
                    int indexOfParam = IndexOfHeader(FitsKeywords.CWHITE);
                    if (indexOfParam >= 0)
                    {
                        _cwhite = (int)header[indexOfParam].value;
                    }
                }
                catch
                {
                }
                return _cwhite;
            }
        }

        /// <summary>
        /// 65535 is the largest unsigned 16-bit value. It is returned when DATAMAX is absent or not
        /// stored as an int.
        /// </summary>
        public int DATAMAX
        {
            get
            {
                int _datamax = 65535;
                try
                {
                    int indexOfParam = IndexOfHeader(FitsKeywords.DATAMAX);
                    if (indexOfParam >= 0)
                    {
                        _datamax = (int)header[indexOfParam].value;
                    }
                }
                catch
                {
                    _datamax = 65535;
                }

                return _datamax;
            }
        }

        /// <summary>
        /// Shared lookup for the string-valued keywords: it finds the first card with that name and
        /// casts its value to string. Both a missing card and a failed cast give an empty string.
        /// </summary>
        string GetKeyWord(string key)
        {
            string _outStr = string.Empty;
            try
            {
                int indexOfParam = IndexOfHeader(key);
                if (indexOfParam >= 0)
                {
                    _outStr = (string)header[indexOfParam].value;
                }
            }
            catch
            {
                _outStr = string.Empty;
            }
            return _outStr;
        }
        
        /// FIT header read and write
        /// <summary>
        /// reads the complete header as a list of FITheaderItem
        /// </summary>
        public List<FITheaderItem> Header
        {
            // Returns the live list rather than a copy. Edits made through it change what the
            // keyword getters, AddItem and the Save methods see, and the next Open or GetHeader
            // call clears that same list object.
            get
            {
                return header;
            }
            set
            {
                header = value;
            }
        }

        public string Soft
        {
            get
            {
                return soft;
            }
            set
            {
                soft = value;
            }
        }

        public string Creator
        {
            get
            {
                return creator;
            }
            set
            {
                creator = value;
            }
        }
                
        /// <summary>
        /// Reads the file through a BinaryReader over a FileStream and computes the statistics in
        /// one pass with a running mean. It returns true only when the header and every pixel were
        /// decoded. A missing file, a header without END, NAXIS1 or NAXIS2, too few data bytes, or
        /// any exception gives false.
        /// </summary>
        public bool Open(string path)
        {
            Single val;
            byte[] buffer;
            
            int k;
            int Rows = 0;
            int Cols = 0;
            int dy;
            int offsetFIThead;
            Double m0 = 0.0;
            Double m = 1.0;
            Double moy = 0.0;
            Double e0 = 0.0;
            Double oldmoy;
            Single level = 0;
            bool lopen = false;

            if (File.Exists(path))
            {
                // The finally below disposes this stream on every exit path, including the early
                // return when PixelDataFits fails.
                FileStream fit = File.OpenRead(path);
                try
                {
                    BinaryReader fr = new BinaryReader(fit);
                    try
                    {
                        // Clearing empties the old list object in place, so a caller still holding
                        // it from the Header property sees it become empty before the new header
                        // is assigned.
                        if (header != null)
                        {
                            header.Clear();
                            header = null;
                        }
                        header = GetHeader(fr);
                        if (header != null && header.Count > 0)
                        {
                            // Each card is exactly 80 bytes and GetHeader stops right after END,
                            // so this is the byte length of the header cards before padding.
                            offsetFIThead = header.Count * 80;
                            // Index 0 always holds SIMPLE when GetHeader returns a non-empty list,
                            // so "> 0" still accepts any real match for END and NAXIS1.
                            if (IndexOfHeader(FitsKeywords.END) > 0 && IndexOfHeader(FitsKeywords.NAXIS1) > 0 && IndexOfHeader(FitsKeywords.NAXIS1) > 0)
                            {
                                // Rows comes from NAXIS2 and Cols from NAXIS1. Both casts require
                                // values boxed as int; a missing NAXIS2 makes header[-1] throw,
                                // and the outer catch then returns false.
                                Rows = (int)header[IndexOfHeader(FitsKeywords.NAXIS2)].value;
                                Cols = (int)header[IndexOfHeader(FitsKeywords.NAXIS1)].value;
                                // Bytes per sample come from the absolute BITPIX value: 8 gives 1,
                                // 16 gives 2, and 32 or -32 give 4.
                                k = Math.Abs((int)header[IndexOfHeader(FitsKeywords.BITPIX)].value) / 8;
                                // Checks that the stream holds enough bytes for every pixel before
                                // the image is allocated or any sample is read.
                                if (!PixelDataFits(Cols, Rows, k, offsetFIThead, fit.Length))
                                {
                                    return false;
                                }
                                Single bSCALE = 0;
                                try
                                {
                                    // When BSCALE is missing, header[-1] throws; when it is not a
                                    // boxed double, the unboxing throws. Either way the catch uses
                                    // a scale of 1.
                                    bSCALE = (float)(double)header[IndexOfHeader(FitsKeywords.BSCALE)].value;
                                }
                                catch
                                {
                                    bSCALE = 1;
                                }

                                level = 0;
                                try
                                {
                                    // On the same kinds of failure, BZERO falls back by sample
                                    // size: 0 for 8-bit and 32768 for 16-bit. For 4-byte samples
                                    // the level stays at the 0 assigned above.
                                    level = (float)(double)header[IndexOfHeader(FitsKeywords.BZERO)].value;
                                }
                                catch
                                {
                                    switch (k)
                                    {
                                        case 1:
                                            level = 0.0f;
                                            break;
                                        case 2:
                                            level = 32768.0f;
                                            break;
                                    }
                                }

                                // mult is always 1 here, so it does not change the scaled value.
                                Single mult = 1;
                                image = new RawImageSTF(Cols, Rows);
                                buffer = new byte[k];
                                image.SetImageSum(0.0f);
                                image.SetImageMean(0.0f);
                                // The minimum starts at float.MaxValue so the first pixel always
                                // replaces it.
                                image.SetImageMin(float.MaxValue);
                                image.SetImageMax(0.0f);

                                // m0 is the running mean, e0 the running sum of squared
                                // deviations, and m the 1-based number of the pixel being added;
                                // oldmoy trails m so that it ends equal to the pixel count.
                                m0 = 0;
                                m = 1.0;
                                moy = 0;
                                e0 = 0.0;
                                oldmoy = 0.0;
                                // Pads the header length up to a multiple of 2880. Twelve cards
                                // give 960 bytes, dy = 2880 - 960 = 1920, and data starts at 2880.
                                // Forty cards give 3200, dy = 2560, and data starts at 5760; an
                                // exact multiple keeps dy at 0.
                                dy = offsetFIThead % 2880;
                                if (dy > 0)
                                {
                                    dy = 2880 - dy;
                                }
                                offsetFIThead = offsetFIThead + dy;
                                fit.Seek(offsetFIThead, SeekOrigin.Begin);
                                int x;
                                // The outer loop runs Cols times and the inner loop Rows times.
                                // The index (y * Rows) + x therefore walks 0 to Cols*Rows-1 in
                                // order, storing samples exactly in file order.
                                for (int y = 0; y < Cols; y++)
                                {
                                    for (x = 0; x < Rows; x++)
                                    {
                                        double oldm0;
                                        if (k == 1)
                                        {
                                            // An 8-bit sample is read as an unsigned byte, 0 to
                                            // 255.
                                            val = fr.ReadByte();
                                        }
                                        else if (k == 2)
                                        {
                                            // FITS stores samples big-endian. Swapping the two
                                            // bytes puts them in the order BitConverter reads on a
                                            // little-endian machine, giving a signed value from
                                            // -32768 to 32767.
                                            buffer = fr.ReadBytes(k);
                                            byte tm = buffer[1];
                                            buffer[1] = buffer[0];
                                            buffer[0] = tm;
                                            val = BitConverter.ToInt16(buffer, 0);
                                        }
                                        else if (k == 4)
                                        {
                                            buffer = fr.ReadBytes(k);
                                            // Reversing all four bytes turns the big-endian sample
                                            // into a signed 32-bit integer for BitConverter.
                                            Array.Reverse(buffer);
                                            val = BitConverter.ToInt32(buffer, 0);
                                        }
                                        else
                                        {
                                            // Any other sample size stores 0 and reads no bytes,
                                            // so the stream position does not advance for that
                                            // pixel.
                                            val = 0;
                                        }

                                        // Physical value = BZERO + stored * BSCALE. With BZERO
                                        // 32768 and BSCALE 1, a stored -32768 becomes 0 and a
                                        // stored 32767 becomes 65535.
                                        val = (level + (val * bSCALE)) * mult;
                                        image.Data[(y * Rows) + x] = val;
                                        if (val > image.GetImageMax())
                                        {
                                            image.SetImageMax(val);
                                        }
                                        if (val < image.GetImageMin())
                                        {
                                            image.SetImageMin(val);
                                        }
                                        // moy keeps the plain sum for ImageSum and the mean,
                                        // separately from the running mean m0.
                                        moy = moy + val;
                                        oldm0 = m0;
                                        // Running-mean update for the standard deviation. For
                                        // pixels 2 and 4: the first gives m0 = 2 and e0 = 0; the
                                        // second gives m0 = 2 + (4 - 2)/2 = 3 and e0 = 0 + (4 -
                                        // 2)(4 - 3) = 2.
                                        m0 = m0 + (val - m0) / m;
                                        e0 = e0 + (val - oldm0) * (val - m0);
                                        // oldmoy is taken before m is incremented, so after N
                                        // pixels it equals N.
                                        oldmoy = m;
                                        m = m + 1;
                                    }
                                }

                                image.SetImageSum((float)moy);
                                // The mean is the sum divided by the pixel count; for the pixels 2
                                // and 4 this gives 6 / 2 = 3.
                                image.SetImageMean((float)(moy / oldmoy));
                                // Population standard deviation: sqrt(e0 / N). For 2 and 4 this is
                                // sqrt(2 / 2) = 1.
                                image.SetImageStdDev((float)Math.Sqrt((double)(e0 / oldmoy)));
                                lopen = true;
                            }
                        }
                    }
                    catch (Exception)
                    {
                        // Any exception during parsing or decoding, including a short read, gives
                        // false. image may already have been replaced by a partly filled one.
                        lopen = false;
                    }
                    fr.Close();
                    fit.Close();
                }
                finally
                {
                    if (fit != null)
                    {
                        fit.Dispose();
                    }
                }
            }
            return lopen;
        }

        /// <summary>
        /// Opens the file only when it exists and returns the parsed list, or null for a missing
        /// file. The header field is left as a fresh empty list here rather than the returned one.
        /// </summary>
        public List<FITheaderItem> GetHeader(string path)
        {
            List<FITheaderItem> _fitHeader = null;
            if (header != null)
            {
                header.Clear();
            }
            header = new List<FITheaderItem>();
            if (File.Exists(path))
            {
                using (FileStream reader = File.OpenRead(path))
                {
                    BinaryReader fr = new BinaryReader(reader);
                    _fitHeader = GetHeader(fr);
                    fr.Close();
                    reader.Close();
                }
            }
            return _fitHeader;
        }

        /// <summary>
        /// Reads 80-byte cards until END, a short read, or an exception, and returns the cards
        /// collected so far. The list that header referenced is cleared first; callers assign the
        /// result themselves.
        /// </summary>
        public List<FITheaderItem> GetHeader(BinaryReader reader)
        {
            List<FITheaderItem> _fitHeader = new List<FITheaderItem>();
            if (header != null)
            {
                header.Clear();
            }
            try
            {
                byte[] headerItem = new byte[81];
                // The buffer has 81 bytes but only the first 80 are filled, so the last byte stays
                // 0 for every card. The same array is reused for each FITheaderItem.
                while (reader.Read(headerItem, 0, 80) == 80)
                {
                    FITheaderItem item = new FITheaderItem(headerItem);
                    // When the first card is not SIMPLE, parsing stops immediately and an empty
                    // list is returned, which the Open methods treat as "not a FITS file".
                    if (_fitHeader.Count == 0 && item.name != FitsKeywords.SIMPLE) break;
                    _fitHeader.Add(item);
                    // The END card itself is added, so the stream position ends exactly at Count *
                    // 80 bytes from where reading began.
                    if (item.name == FitsKeywords.END) break;
                }
            }
            catch
            { 
            }
            return _fitHeader;
        }

        /// <summary>
        /// Same card loop for the in-memory copies used by the OpenFast methods. It reads from the
        /// stream's current position, which those callers first set to 0.
        /// </summary>
        public List<FITheaderItem> GetHeader(MemoryStream reader)
        {
            List<FITheaderItem> _fitHeader = new List<FITheaderItem>();
            if (header != null)
            {
                header.Clear();
            }
            try
            {
                byte[] headerItem = new byte[81];
                while (reader.Read(headerItem, 0, 80) == 80)
                {
                    FITheaderItem item = new FITheaderItem(headerItem);
                    if (_fitHeader.Count == 0 && item.name != FitsKeywords.SIMPLE) break;
                    _fitHeader.Add(item);
                    if (item.name == FitsKeywords.END) break;
                }
            }
            catch
            {
            }
            return _fitHeader;
        }

        /// <summary>
        /// Writes the image as 16-bit FITS using pixel values from data rather than from
        /// image.Data; image supplies only the dimensions. avg receives the mean of the unscaled
        /// pixel values. It returns false when image is null or when any write or conversion
        /// throws.
        /// </summary>
        public bool Save(string path, ref int[,] data, ref double avg)
        {
            if (image == null)
            {
                return false;
            }
            if (image.ColorPlanes > 1)
            {
                // Converts a multi-plane image to a single plane before writing, so Width and
                // Height describe one gray plane.
                image.ToGray();
            }
            if (header == null)
            {
                // A null header gets the minimal card set from InitHeader; an existing header is
                // written as it stands.
                InitHeader();
            }

            // InitHeader adds no END card, so END is appended here and written last.
            header.Add(new FITheaderItem(FitsKeywords.END, Type.GetType("System.String"), string.Empty, string.Empty));/// END key

            // FileMode.Create truncates any existing file at this path.
            FileStream fitfile = File.Open(path, FileMode.Create, FileAccess.Write, FileShare.ReadWrite);
            BinaryWriter writer = new BinaryWriter(fitfile);
            bool _result = true;
            try
            {
                foreach(FITheaderItem item in header)
                {
                    writer.Write(item.GetHeader());
                }

                // Rounds the header up to the next 2880-byte block, as in the readers, so the
                // pixels begin at the block boundary a reader would seek to.
                int offsetFIThead = header.Count * 80;
                int y = offsetFIThead % 2880;
                if (y > 0)
                {
                    y = 2880 - y;
                }
                offsetFIThead = offsetFIThead + y;
                fitfile.Seek(offsetFIThead, SeekOrigin.Begin);
                avg = 0;

                for (y = 0; y < image.Height; y++)
                {
                    for (int x = 0; x < image.Width; x++)
                    {
                        // data is indexed [column, row] and must be at least Width by Height.
                        int pixel = data[x, y];
                        // avg collects the pixel values before the 32768 offset is subtracted.
                        avg += pixel;                        
                        // Subtracting 32768 maps 0..65535 onto the Int16 range, matching the BZERO
                        // of 32768 written by InitHeader. For example, 40000 becomes 7232
                        // (0x1C40).
                        pixel = pixel - 32768;
                        byte[] currentPixel = BitConverter.GetBytes((Int16)pixel);
                        // Swapping the two little-endian bytes writes the sample big-endian: 7232
                        // is written as 1C 40.
                        byte msb = currentPixel[0];
                        currentPixel[0] = currentPixel[1];
                        currentPixel[1] = msb;
                        writer.Write(currentPixel);
                    }
                }
                // For example, a 2 by 2 image with values 10, 20, 30 and 40 gives avg = 100 / 4 =
                // 25.
                avg /= image.Height * image.Width;
                // Pads the pixel bytes toward a 2880-byte multiple. For 100 by 100 pixels the data
                // is 20000 bytes, 20000 % 2880 = 2720, so 160 padding bytes are written.
                int padding = 2880 - (image.Width * image.Height * 2) % 2880;

                for (int i = 0; i < padding; i++)
                {
                    // Each call writes one char; with the writer's default UTF-8 encoding a space
                    // takes one byte.
                    writer.Write(' ');
                }
            }
            catch (Exception)
            {        
                _result = false;
            }
            writer.Close();      
            fitfile.Close();
            return _result;
        }

        /// <summary>
        /// Linear search returning the index of the first card with this exact name, or -1 when the
        /// name is absent or header is null. With duplicate names, only the first one is ever
        /// found.
        /// </summary>
        public int IndexOfHeader(string name)
        {            
            if (header != null)
            {
                int i;
                // The loop body is empty; the condition alone advances i until a match or the end
                // of the list.
                for (i = 0; (i < header.Count) && (header[i].name != name); i++);
                if (i < header.Count)
                {
                    return i;
                }
            }
            return -1;
        }

        /// <summary>
        /// Guards the decoders against reading past the end of the data. It fails on negative
        /// sizes, then checks that Cols * Rows samples fit between the block-aligned data start and
        /// the stream end.
        /// </summary>
        private static bool PixelDataFits(int cols, int rows, int bytesPerPixel, long headerLength, long streamLength)
        {
            if (cols < 0 || rows < 0)
            {
                return false;
            }
            // Block-aligned start of the data. With a 960-byte header: 960 + (2880 - 960) % 2880 =
            // 2880. With a 2880-byte header the outer % 2880 makes the padding 0 rather than 2880.
            long dataStart = headerLength + (2880 - headerLength % 2880) % 2880;
            long available = streamLength - dataStart;
            // The long cast prevents int overflow in cols * rows. Math.Max treats a 0-byte sample
            // size as 1, so the division always has a nonzero divisor. For a 100 by 100, 2-byte
            // image in a 22880-byte file: 10000 <= 20000 / 2, so it passes.
            return (long)cols * rows <= available / Math.Max(bytesPerPixel, 1);
        }

        /// <summary>
        /// Replaces an existing card with the same name in place. Otherwise the new card goes just
        /// before the last card, which keeps a trailing END last. It needs a non-null header with
        /// at least one card.
        /// </summary>
        public void AddItem(FITheaderItem item)
        {
            int index = IndexOfHeader(item.name);
            if (index >= 0)
            {
                header[index] = null;
                header[index] = item;
            }
            else
            {
                // header.Count - 1 is the slot before the final card; on an empty list this index
                // is -1, and Insert throws.
                header.Insert(header.Count - 1, item);
            }
        }

        /// <summary>
        /// Builds a new card list starting with SIMPLE, which GetHeader requires when the file is
        /// read back. Image dimensions are written only when image exists. END is left for the Save
        /// methods to append.
        /// </summary>
        public void InitHeader()
        {
            header = new List<FITheaderItem>();
            header.Add(new FITheaderItem(FitsKeywords.SIMPLE, Type.GetType("System.Boolean"), true, string.Empty));
            if (image != null)
            {
                // BITPIX 16 with NAXIS 2 matches the two-byte samples written by both Save
                // methods.
                header.Add(new FITheaderItem(FitsKeywords.BITPIX, Type.GetType("System.Int32"), 16, string.Empty));
                header.Add(new FITheaderItem(FitsKeywords.NAXIS, Type.GetType("System.Int32"), 2, string.Empty));
                header.Add(new FITheaderItem(FitsKeywords.NAXIS1, Type.GetType("System.Int32"), image.Width, string.Empty));
                header.Add(new FITheaderItem(FitsKeywords.NAXIS2, Type.GetType("System.Int32"), image.Height, string.Empty));
            }
            // BZERO 32768 and BSCALE 1 undo the 32768 offset applied when saving: a stored -32768
            // reads back as 0.
            header.Add(new FITheaderItem(FitsKeywords.BZERO, Type.GetType("System.Double"), (double)32768, string.Empty));
            header.Add(new FITheaderItem(FitsKeywords.BSCALE, Type.GetType("System.Double"), (double)1, string.Empty));
            // Only a date differing from the 1900-01-01 marker is written as DATE-OBS.
            if (dateObs != new DateTime(1900, 1, 1))
            {
                // The "s" format yields yyyy-MM-ddTHH:mm:ss. ToUniversalTime treats an Unspecified
                // kind as local time, so a parsed header date is shifted by the local offset.
                header.Add(new FITheaderItem(FitsKeywords.DATE_OBS, Type.GetType("System.String"), dateObs.ToUniversalTime().ToString("s"), "UTC date format, YYYY-MM-DDTHH:mm:ss"));
                header.Add(new FITheaderItem(FitsKeywords.EQUINOX, Type.GetType("System.String"), FitsKeywords.EQUINOX, "see DATE_OBS UTC date"));
            }
            // DATE records the local time at which the header was built, with no UTC conversion.
            header.Add(new FITheaderItem(FitsKeywords.DATE, Type.GetType("System.String"), DateTime.Now.ToString("s"), "current PC date format, YYYY-MM-DDTHH:mm:ss"));
        }

        /// <summary>
        /// Like Save, but reads pixels from a row-major float array at index y * Width + x and does
        /// not compute an average.
        /// </summary>
        public bool SaveMonoArray(string path, ref float[] data)
        {
            if (image == null)
            {
                return false;
            }
            if (image.ColorPlanes > 1)
            {
                image.ToGray();
            }
            if (header == null)
            {
                InitHeader();
            }

            header.Add(new FITheaderItem(FitsKeywords.END, Type.GetType("System.String"), string.Empty, string.Empty));// END key

            FileStream fitfile = File.Open(path, FileMode.Create, FileAccess.Write, FileShare.ReadWrite);
            BinaryWriter writer = new BinaryWriter(fitfile);
            bool _result = true;
            try
            {
                foreach (FITheaderItem item in header)
                {
                    writer.Write(item.GetHeader());
                }

                int offsetFIThead = header.Count * 80;
                int y = offsetFIThead % 2880;
                if (y > 0)                
                {
                    y = 2880 - y;
                }
                offsetFIThead = offsetFIThead + y;
                fitfile.Seek(offsetFIThead, SeekOrigin.Begin);                

                for (y = 0; y < image.Height; y++)
                {
                    for (int x = 0; x < image.Width; x++)
                    {                        
                        // The float is truncated toward zero before the offset is applied: 1234.7
                        // becomes 1234, then -31534, which is written big-endian.
                        byte[] currentPixel = BitConverter.GetBytes((Int16)((int)data[(y * image.Width) + x] - 32768));
                        byte msb = currentPixel[0];
                        currentPixel[0] = currentPixel[1];
                        currentPixel[1] = msb;
                        writer.Write(currentPixel);
                    }
                }
                // Uses the same padding rule as Save; for example, a 100 by 100 image gives 160
                // padding bytes.
                int padding = 2880 - (image.Width * image.Height * 2) % 2880;

                for (int i = 0; i < padding; i++)
                {
                    writer.Write(' ');
                }
            }
            catch (Exception)
            {
                _result = false;
            }
            writer.Close();
            fitfile.Close();
            return _result;
        }

        /// <summary>
        /// Copies the whole file into memory, then decodes from the MemoryStream. Min and max are
        /// kept in local doubles and stored on the image only after the loop. Success and failure
        /// rules are the same as in Open.
        /// </summary>
        public bool OpenFast(string path)
        {
            Single val;
            byte[] buffer;
            bool lopen = false;

            if (File.Exists(path))
            {
                MemoryStream fit = null;
                FileStream fr = null;
                fr = new FileStream(path, FileMode.Open, FileAccess.Read);
                try
                {
                    fit = new MemoryStream();
                    try
                    {
                        // After copying, the MemoryStream position is at its end, so the Seek
                        // below is needed before GetHeader can see the first card.
                        fr.CopyTo(fit);
                        fit.Seek(0, SeekOrigin.Begin);
                        try
                        {
                            if (header != null)
                            {
                                header.Clear();
                                header = null;
                            }
                            header = GetHeader(fit);
                            if (header != null && header.Count > 0)
                            {
                                int offsetFIThead = header.Count * 80;
                                if (IndexOfHeader(FitsKeywords.END) > 0 && IndexOfHeader(FitsKeywords.NAXIS1) > 0 && IndexOfHeader(FitsKeywords.NAXIS1) > 0)
                                {
                                    int Cols = (int)header[IndexOfHeader(FitsKeywords.NAXIS1)].value;
                                    int Rows = (int)header[IndexOfHeader(FitsKeywords.NAXIS2)].value;
                                    int k = Math.Abs((int)header[IndexOfHeader(FitsKeywords.BITPIX)].value) / 8;
                                    // Returning here still runs both finally blocks, so the memory
                                    // copy and the file are disposed.
                                    if (!PixelDataFits(Cols, Rows, k, offsetFIThead, fit.Length))
                                    {
                                        return false;
                                    }
                                    double m0 = 0.0, m = 1.0;
                                    double moy = 0.0;
                                    double e0 = 0.0;
                                    double max = double.MinValue;
                                    double min = double.MaxValue;

                                    Single bSCALE = 0;
                                    try
                                    {
                                        bSCALE = (float)(double)header[IndexOfHeader(FitsKeywords.BSCALE)].value;
                                    }
                                    catch
                                    {
                                        bSCALE = 1;
                                    }

                                    Single level = 0;
                                    try
                                    {
                                        level = (float)(double)header[IndexOfHeader(FitsKeywords.BZERO)].value;
                                    }
                                    catch
                                    {
                                        switch (k)
                                        {
                                            case 1:
                                                level = 0.0f;
                                                break;
                                            case 2:
                                                level = 32768.0f;
                                                break;
                                        }
                                    }

                                    int dy;
                                    Single mult = 1;
                                    image = new RawImageSTF(Cols, Rows);
                                    buffer = new byte[k];
                                    image.SetImageSum(0.0f);
                                    image.SetImageMean(0.0f);
                                    // These initial values are overwritten by the locally tracked
                                    // min and max once all pixels are read.
                                    image.SetImageMin(255.0f);
                                    image.SetImageMax(0.0f);

                                    /// align to header block size
                                    dy = offsetFIThead % 2880;
                                    if (dy > 0)
                                    {
                                        dy = 2880 - dy;
                                    }
                                    offsetFIThead = offsetFIThead + dy;
                                    fit.Seek(offsetFIThead, SeekOrigin.Begin);
                                    int x;
                                    // cpt walks image.Data sequentially. Because the loops visit y
                                    // * Rows + x in the same order, it always equals that index.
                                    int cpt=0;
                                    for (int y = 0; y < Cols; y++)
                                    {
                                        for (x = 0; x < Rows; x++)
                                        {
                                            double oldm0;
                                            if (k == 1)
                                            {
                                                // ReadByte would return -1 at the end of the stream;
                                                // PixelDataFits has already ensured that enough
                                                // bytes remain.
                                                val = fit.ReadByte();
                                            }
                                            else if (k == 2)
                                            {
                                                fit.Read(buffer, 0, k);
                                                byte tm = buffer[1];
                                                buffer[1] = buffer[0];
                                                buffer[0] = tm;
                                                val = BitConverter.ToInt16(buffer, 0);
                                            }
                                            else if (k == 4)
                                            {
                                                // Copying the bytes in reverse order converts the
                                                // big-endian sample to little-endian before
                                                // BitConverter reads it.
                                                byte[] tmp32 = new byte[4];
                                                fit.Read(buffer, 0, k);
                                                tmp32[0] = buffer[3];
                                                tmp32[1] = buffer[2];
                                                tmp32[2] = buffer[1];
                                                tmp32[3] = buffer[0];
                                                val = BitConverter.ToInt32(tmp32, 0);
                                            }
                                            else
                                            {
                                                val = 0;
                                            }

                                            val = (level + (val * bSCALE)) * mult;
                                            image.Data[cpt++] = val;

                                            // Reads back the element just written, so val is
                                            // unchanged and the statistics use the stored float.
                                            val = image.Data[(y * Rows) + x];
                                            if (val > max)
                                            {
                                                max=val;
                                            }
                                            if (val < min)
                                            {
                                                min=val;
                                            }
                                            moy = moy + val;
                                            oldm0 = m0;
                                            m0 = m0 + (val - m0) / m;
                                            e0 = e0 + (val - oldm0) * (val - m0);
                                            m = m + 1;
                                        }
                                    }

                                    // cpt is reset to the pixel count so that the mean and
                                    // standard deviation divide by Cols * Rows.
                                    cpt = Cols * Rows;
                                    image.SetImageMax((float)max);
                                    image.SetImageMin((float)min);
                                    image.SetImageSum((float)moy);
                                    image.SetImageMean((float)(moy / cpt));
                                    // Population standard deviation from the running sum e0, as in
                                    // Open.
                                    image.SetImageStdDev((float)Math.Sqrt((double)(e0 / cpt)));
                                    lopen = true;
                                }
                            }
                        }
                        catch (Exception)
                        {
                            lopen = false;
                        }
                        fit.Close();
                    }
                    finally
                    {
                        if (fit != null)
                        {
                            fit.Dispose();
                        }
                    }
                    fr.Close();
                }
                finally
                {
                    if (fr != null)
                    {
                        fr.Dispose();
                    }
                }
            }
            return lopen;
        }

        /// <summary>
        /// Decodes straight from a byte array copy of the file using a moving index instead of
        /// stream reads. It also fills the image histogram and computes the standard deviation in a
        /// second pass over image.Data. It returns false under the same conditions as Open.
        /// </summary>
        public bool OpenFastPointer(string path)
        {
            int x;
            int y;
            int cpt;
            byte[] buffer;
            float val;
            byte[] fitPixels;
            MemoryStream fit = null;
            int bytePerPixel;
            int offsetHeader;
            Double moy = 0.0;
            Double e0 = 0.0;
            Single level = 0;

            double max = double.MinValue;
            double min = double.MaxValue;
            bool lopen = false;

            if (File.Exists(path))
            {
                int dy;
                // FileShare.ReadWrite lets the file open even while another process has it open
                // for writing.
                System.IO.FileStream fr = new FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite);
                try
                {
                    fit = new MemoryStream();
                    try
                    {
                        fr.CopyTo(fit);
                        fit.Seek(0, SeekOrigin.Begin);
                        try
                        {
                            if (header != null)
                            {
                                header.Clear();
                                header = null;
                            }
                            header = GetHeader(fit);
                            if (header != null && header.Count > 0)
                            {
                                offsetHeader = header.Count * 80;
                                if (IndexOfHeader(FitsKeywords.END) > 0 && IndexOfHeader(FitsKeywords.NAXIS1) > 0 && IndexOfHeader(FitsKeywords.NAXIS1) > 0)
                                {
                                    int Cols = (int)header[IndexOfHeader(FitsKeywords.NAXIS1)].value;
                                    int Rows = (int)header[IndexOfHeader(FitsKeywords.NAXIS2)].value;
                                    bytePerPixel = Math.Abs((int)header[IndexOfHeader(FitsKeywords.BITPIX)].value) / 8;
                                    if (!PixelDataFits(Cols, Rows, bytePerPixel, offsetHeader, fit.Length))
                                    {
                                        return false;
                                    }

                                    Single bSCALE = 0;
                                    try
                                    {
                                        bSCALE = (float)(double)header[IndexOfHeader(FitsKeywords.BSCALE)].value;
                                    }
                                    catch
                                    {
                                        bSCALE = 1;
                                    }

                                    level = 0;
                                    try
                                    {
                                        level = (float)(double)header[IndexOfHeader(FitsKeywords.BZERO)].value;
                                    }
                                    catch
                                    {
                                        switch (bytePerPixel)
                                        {
                                            case 1:
                                                level = 0.0f;
                                                break;
                                            case 2:
                                                level = 32768.0f;
                                                break;
                                        }
                                    }

                                    Single mult2 = 1;
                                    image = new RawImageSTF(Cols, Rows);
                                    buffer = new byte[bytePerPixel];
                                    image.SetImageSum(0.0f);
                                    image.SetImageMean(0.0f);
                                    image.SetImageMin(255.0f);
                                    image.SetImageMax(0.0f);

                                    moy = 0;
                                    e0 = 0.0;
                                    min = double.MaxValue;
                                    max = double.MinValue;
                                    dy = offsetHeader % 2880;
                                    if (dy > 0)
                                    {
                                        dy = 2880 - dy;
                                    }
                                    offsetHeader = offsetHeader + dy;
                                    // ToArray copies the whole file into one array; from here
                                    // offsetHeader serves as the read cursor and advances by the
                                    // sample size for each pixel.
                                    fitPixels = fit.ToArray();
                                    // The histogram is initialised before counting starts, since
                                    // every decoded pixel increments one bin.
                                    image.InitHistogram();

                                    cpt=0;
                                    for (y = 0; y < Cols; y++)
                                    {
                                        for (x = 0; x < Rows; x++)
                                        {
                                            if (bytePerPixel == 1)
                                            {
                                                val = fitPixels[offsetHeader++];
                                            }
                                            else if (bytePerPixel == 2)
                                            {
                                                // The two bytes are taken in file order and then
                                                // swapped, giving the same big-endian decoding as
                                                // the stream-based readers.
                                                buffer[0] = fitPixels[offsetHeader++];
                                                buffer[1] = fitPixels[offsetHeader++];
                                                byte tm = buffer[1];
                                                buffer[1] = buffer[0];
                                                buffer[0] = tm;
                                                val = (Single)BitConverter.ToInt16(buffer, 0);
                                            }
                                            else if (bytePerPixel == 4)
                                            {
                                                byte[] tmp32 = new byte[4];
                                                buffer[0] = fitPixels[offsetHeader++];
                                                buffer[1] = fitPixels[offsetHeader++];
                                                buffer[2] = fitPixels[offsetHeader++];
                                                buffer[3] = fitPixels[offsetHeader++];
                                                tmp32[0] = buffer[3];
                                                tmp32[1] = buffer[2];
                                                tmp32[2] = buffer[1];
                                                tmp32[3] = buffer[0];
                                                val = (Single)BitConverter.ToInt32(tmp32, 0);
                                            }
                                            else
                                            {
                                                val = 0;
                                            }

                                            val = (level + (val * bSCALE)) * mult2;
                                            image.Data[cpt++] = val;
                                            // The bin is the scaled value truncated to an unsigned
                                            // 16-bit index, so for 16-bit data with BZERO 32768
                                            // the bins run from 0 to 65535.
                                            image.Histo[(ushort)val]++;

                                            val = image.Data[(y * Rows) + x];
                                            if (val > max)
                                            {
                                                max=val;
                                            }
                                            if (val < min)
                                            {
                                                min=val;
                                            }
                                            moy = moy + val;
                                        }
                                    }
                                    int imgsize = Cols * Rows;
                                    double mean = moy / imgsize;
                                    // Second pass: the sum of squared deviations from the final
                                    // mean. For pixels 2 and 4 the mean is 3, so e0 = 1 + 1 = 2
                                    // and the deviation is sqrt(2 / 2) = 1.
                                    for (cpt = 0; cpt < imgsize; cpt++)
                                    {
                                        e0 += (image.Data[cpt] - mean) * (image.Data[cpt] - mean);
                                    }
                                    image.SetImageMax((float)max);
                                    image.SetImageMin((float)min);
                                    image.SetImageSum((float)moy);
                                    image.SetImageMean((float)(moy / imgsize));
                                    image.SetImageStdDev((float)Math.Sqrt((double)(e0 / imgsize)));
                                    lopen = true;
                                }
                            }
                        }
                        catch (Exception)
                        {
                            lopen = false;
                        }
                        fit.Close();
                    }
                    finally
                    {
                        if (fit != null)
                        {
                            fit.Dispose();
                        }
                    }

                    fr.Close();
                }
                finally
                {
                    if (fr != null)
                    {
                        fr.Dispose();
                    }
                }                
            }
            return lopen;
        }
        
        /// <summary>
        /// Decodes the pixels exactly like OpenFast but sets no statistics on the new image,
        /// leaving sum, mean, min, max and deviation at whatever RawImageSTF starts with.
        /// </summary>
        public bool OpenFastNoStatistics(string path)
        {
            int y;
            int x;
            int cpt;
            byte[] buffer;
            float val;
            MemoryStream fit = null;
            int k;
            int offset;
            bool lopen = false;

            if (File.Exists(path))
            {
                int dy;
                float level;
                float mult;
                FileStream fr = new FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite);
                try
                {
                    fit = new MemoryStream();
                    try
                    {
                        fr.CopyTo(fit);
                        fit.Seek(0, SeekOrigin.Begin);
                        try
                        {
                            if (header != null)
                            {
                                header.Clear();
                                header = null;
                            }
                            header = GetHeader(fit);
                            if (header != null && header.Count > 0)
                            {
                                offset = header.Count * 80;
                                if (IndexOfHeader(FitsKeywords.END) > 0 && IndexOfHeader(FitsKeywords.NAXIS1) > 0 && IndexOfHeader(FitsKeywords.NAXIS1) > 0)
                                {
                                    int Cols = (int)header[IndexOfHeader(FitsKeywords.NAXIS1)].value;
                                    int Rows = (int)header[IndexOfHeader(FitsKeywords.NAXIS2)].value;
                                    k = Math.Abs((int)header[IndexOfHeader(FitsKeywords.BITPIX)].value) / 8;
                                    if (!PixelDataFits(Cols, Rows, k, offset, fit.Length))
                                    {
                                        return false;
                                    }

                                    Single bSCALE = 0;
                                    try
                                    {
                                        bSCALE = (float)(double)header[IndexOfHeader(FitsKeywords.BSCALE)].value;
                                    }
                                    catch
                                    {
                                        bSCALE = 1;
                                    }

                                    level = 0;
                                    try
                                    {
                                        level = (float)(double)header[IndexOfHeader(FitsKeywords.BZERO)].value;
                                    }
                                    catch
                                    {
                                        switch (k)
                                        {
                                            case 1:
                                                level = 0.0f;
                                                break;
                                            case 2:
                                                level = 32768.0f;
                                                break;
                                        }
                                    }

                                    mult = 1;
                                    image = new RawImageSTF(Cols, Rows);
                                    buffer = new byte[k];

                                    dy = offset % 2880;
                                    if (dy > 0)
                                    {
                                        dy = 2880 - dy;
                                    }
                                    offset = offset + dy;
                                    fit.Seek(offset, SeekOrigin.Begin);

                                    cpt=0;
                                    // Here the outer loop variable is x over Cols, but cpt still
                                    // fills image.Data sequentially, so the layout matches the
                                    // other Open methods.
                                    for (x = 0; x < Cols; x++)
                                    {
                                        for (y = 0; y < Rows; y++)
                                        {
                                            if (k == 1)
                                            {
                                                val = fit.ReadByte();
                                            }
                                            else if (k == 2)
                                            {
                                                fit.Read(buffer, 0, k);
                                                byte tm = buffer[1];
                                                buffer[1] = buffer[0];
                                                buffer[0] = tm;
                                                val = BitConverter.ToInt16(buffer, 0);
                                            }
                                            else if (k == 4)
                                            {
                                                byte[] tmp32 = new byte[4];
                                                fit.Read(buffer, 0, k);
                                                tmp32[0] = buffer[3];
                                                tmp32[1] = buffer[2];
                                                tmp32[2] = buffer[1];
                                                tmp32[3] = buffer[0];
                                                val = BitConverter.ToInt32(tmp32, 0);
                                            }
                                            else
                                            {
                                                val = 0;
                                            }

                                            val = (level + (val * bSCALE)) * mult;
                                            image.Data[cpt++] = val;
                                        }
                                    }
                                    // Success means every pixel was read and scaled; no histogram
                                    // or statistics are produced.
                                    lopen = true;
                                }
                            }
                        }
                        catch (Exception)
                        {
                            lopen = false;
                        }
                        fit.Close();
                    }
                    finally
                    {
                        if (fit != null)
                        {
                            fit.Dispose();
                        }
                    }

                    fr.Close();
                }
                finally
                {
                    if (fr != null)
                    {
                        fr.Dispose();
                    }
                }
            }
            return lopen;
        }

    }
}
