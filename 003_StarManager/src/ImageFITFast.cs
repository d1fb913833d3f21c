/*
 * Reads a FITS file into one RawImage plus a list of parsed header cards, and writes 16-bit FITS
 * files from pixel arrays the caller supplies. Open parses the 80-byte cards through
 * GetHeader(BinaryReader) and keeps them in the shared header list. It then skips to the next
 * 2880-byte boundary and converts each sample with BZERO and BSCALE, gathering sum, min, max, mean
 * and standard deviation as it goes. The typed properties look up their keys in that same list
 * through IndexOfHeader, so they reflect a file only after Open or after Header is assigned. Each
 * save method needs image for its width and height, builds a header with InitHeader when none
 * exists and appends END if it is absent. It then writes the cards, space padding, the pixel bytes
 * and zero padding, all in whole 2880-byte blocks.
 */
using System;
using System.IO;
using System.Collections.Generic;

namespace StarManager
{
    /// <summary>
    /// Holds one image and its card list; Open replaces header every time it gets past the file
    /// check, and replaces image only once the size checks pass.
    /// </summary>
    public class ImageFITFast
    {
        /// <summary>
        /// Set by Open and read by every save method for Width, Height and ColorPlanes; each save
        /// returns false while it is null.
        /// </summary>
        public RawImage image;

        /// <summary>
        /// Backing values for the typed properties. Several getters overwrite them from the header,
        /// so a value given through a setter can be lost by a later read. InitHeaderOLD writes all
        /// of them to cards, while InitHeader uses only dateObs.
        /// </summary>
        private double focalLenght = 0.0d;
        private int bitPixel = 0;
        private double pixelSizeX = 0.0d;
        private double pixelSizeY = 0.0d;
        private int binningX = 1;
        private int binningY = 1;
        private double exposure = 0.0d;
        private string rAsc = string.Empty;
        private string decl = string.Empty;
        /// <summary>
        /// 1900-01-01 acts as the no-date marker: DateObs returns it when parsing fails, and both
        /// header builders skip DATE-OBS when they see it.
        /// </summary>
        private DateTime dateObs = new DateTime(1900, 1, 1);
        private string instrument = string.Empty;
        private string telescope = string.Empty;
        private string observer = string.Empty;
        private string objectus = string.Empty;
        private string filter = string.Empty;

        /// <summary>
        /// Both start as Instance_Data.MyName; InitHeaderOLD writes creator as CREATOR and soft as
        /// SOFTWARE.
        /// </summary>
        private string soft = Instance_Data.MyName;
        private string creator = Instance_Data.MyName;

        /// <summary>
        /// Holds the exception message from the last failed Open or Save16MemXORNoAverage2; a later
        /// success does not clear it.
        /// </summary>
        public string LastError = string.Empty;

        /// <summary>
        /// Cards in file order, with COMMENT cards left out. Every getter, IndexOfHeader, AddItem
        /// and all save methods share this list. It stays null until Open, GetHeader(path),
        /// InitHeader, InitHeaderOLD or the Header setter gives it one.
        /// </summary>
        private List<FITheaderItem> header;

        /// <summary>
        /// Sets the same defaults as the field initializers; header and image stay null.
        /// </summary>
        public ImageFITFast()
        {
            this.dateObs = new DateTime(1900, 1, 1);
            rAsc = string.Empty;
            decl = string.Empty;
            pixelSizeX = 0;
            pixelSizeY = 0;
            focalLenght = 0;
            binningX = 1;
            binningY = 1;
            soft = Instance_Data.MyName;
            creator = Instance_Data.MyName;

            instrument = string.Empty;
            telescope = string.Empty;
            observer = string.Empty;
            objectus = string.Empty;
            filter = string.Empty;
        }
        public double FocalLenght
        {
            get
            { //FOCALLEN= 200.00000000
                focalLenght = 0;
                try
                {
                    int i = IndexOfHeader("FOCALLEN");
                    if (i >= 0)
                        focalLenght = Convert.ToDouble(header[i].value);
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

        public int BitPixel
        {
            get
            { //BITPIX  =                   16
                // The (int) unboxing succeeds only when the parsed value is a boxed int; any other
                // boxed type throws InvalidCastException, which is caught and gives 0.
                bitPixel = 0;
                try
                {
                    int i = IndexOfHeader("BITPIX");
                    if (i >= 0)
                        bitPixel = (int)header[i].value;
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


        public double PixelSizeX
        {
            get
            { // XPIXSZ  =           7.4000001
                // Tries XPIXSZ, then XPIXELSZ, then PIXSIZE1, and multiplies only the last by
                // 1000, so 0.0074 becomes 7.4. The field is not reset here, so when none of the
                // keys is present the previous or setter value comes back; a conversion failure
                // gives 0.
                try
                {
                    int i = IndexOfHeader("XPIXSZ");
                    if (i < 0) i = IndexOfHeader("XPIXELSZ");
                    if (i >= 0)
                        if (header[i].type == typeof(short))
                        {
                            pixelSizeX = Convert.ToDouble(header[i].value);
                            
                        }
                        else
                            pixelSizeX = Convert.ToDouble(header[i].value);
                    else
                    {
                        i = IndexOfHeader("PIXSIZE1");
                        if (i >= 0)
                            pixelSizeX = Convert.ToDouble(header[i].value) * 1000.0d;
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

        public double PixelSizeY
        {
            get
            { // YPIXSZ  =           7.4000001
                // Same lookup order and fallback rules as PixelSizeX, using YPIXSZ, YPIXELSZ and
                // PIXSIZE2.
                try
                {
                    int i = IndexOfHeader("YPIXSZ");
                    if (i < 0) i = IndexOfHeader("YPIXELSZ");
                    if (i >= 0)
                        if (header[i].type == typeof(short))
                        {
                            pixelSizeY = Convert.ToDouble(header[i].value);
                        }
                        else
                            pixelSizeY = Convert.ToDouble(header[i].value);
                    else
                    {
                        i = IndexOfHeader("PIXSIZE2");
                        if (i >= 0)
                            pixelSizeY = Convert.ToDouble(header[i].value) * 1000.0d;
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

        //XBINNING=                    1
        public int BinningX
        {
            get
            {
                // With XBINNING absent the current field is kept (1 by default, or a setter
                // value); a value that is not a boxed int throws on unboxing and resets it to 1.
                try
                {
                    int i = IndexOfHeader("XBINNING");

                    if (i >= 0)
                        binningX = (int)header[i].value;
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

        public int BinningY
        {
            get
            {
                // Same rules as BinningX for YBINNING.
                try
                {
                    int i = IndexOfHeader("YBINNING");

                    if (i >= 0)
                        binningY = (int)header[i].value;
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

        public double Exposure
        {
            get
            { // EXPTIME =  300.000000000000
                // A missing EXPTIME leaves the previous value, while a conversion failure sets -1;
                // InitHeaderOLD writes EXPTIME only when exposure is above 0, so -1 is then
                // omitted.
                try
                {
                    int i = IndexOfHeader("EXPTIME");

                    if (i >= 0)
                        exposure = Convert.ToDouble(header[i].value);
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

        public string RightAscention
        {
            get
            { //OBJCTRA = '22 11 11             '
                // Reset to empty on every read. A value that is not a string makes the (string)
                // cast throw, and this getter has no catch, so the exception reaches the caller.
                rAsc = string.Empty;
                int i = IndexOfHeader("OBJCTRA");
                if (i >= 0)
                    rAsc = (string)header[i].value;
                return rAsc;
            }
            set
            {
                rAsc = value;
            }
        }

        public string Declination
        {
            get
            { //OBJCTDEC = '-25 36 12             '
                // Same behaviour as RightAscention, including the uncaught cast, for OBJCTDEC.
                decl = string.Empty;
                int i = IndexOfHeader("OBJCTDEC");
                if (i >= 0)
                    decl = (string)header[i].value;
                return decl;
            }
            set
            {
                decl = value;
            }
        }


        public DateTime DateObs
        {
            get
            { // DATE-OBS= '2018-04-17T22:03:07'
                // Starts from the 1900-01-01 marker, which is also what is returned if any parsing
                // step below throws.
                dateObs = new DateTime(1900, 1, 1);
                int i = IndexOfHeader("DATE-OBS");
                if (i >= 0)
                {
                    try
                    {
                        // A numeric DATE-OBS is taken as a year only and gives January 1 of that
                        // year at midnight.
                        if (header[i].type == typeof(double))
                            dateObs = new DateTime((int)(double)header[i].value, 1, 1);
                        else
                        {
                            string s = (string)header[i].value;
                            int hh, mm, ss;
                            // Fixed offsets assume a value shaped yyyy-MM-dd at the start: year
                            // from offsets 0–3, month 5–6 and day 8–9. When the length is 19 or
                            // more (yyyy-MM-ddTHH:mm:ss), hour, minute and second come from
                            // offsets 11, 14 and 17.
                            int yy = int.Parse(s.Substring(0, 4));
                            int mo = int.Parse(s.Substring(5, 2));
                            int dd = int.Parse(s.Substring(8, 2));
                            hh = 0; mm = 0; ss = 0;
                            if (s.Length >= 19)
                            {
                                hh = int.Parse(s.Substring(11, 2));
                                mm = int.Parse(s.Substring(14, 2));
                                ss = int.Parse(s.Substring(17, 2));
                            }
                            else
                            {
                                // A date-only value takes its time from TIME-OBS, read as HH:mm:ss
                                // at offsets 0, 3 and 6; without that card the time stays
                                // 00:00:00.
                                i = IndexOfHeader("TIME-OBS");
                                if (i > 0)
                                {
                                    s = (string)header[i].value;
                                    hh = int.Parse(s.Substring(0, 2));
                                    mm = int.Parse(s.Substring(3, 2));
                                    ss = int.Parse(s.Substring(6, 2));
                                }
                            }
                            // An impossible combination such as month 13 makes the DateTime
                            // constructor throw, leaving the marker date.
                            dateObs = new DateTime(yy, mo, dd, hh, mm, ss);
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

        public string Instrument
        {
            get
            { // INSTRUME= 'SVBONY USB291 PRO'
                // This and the other string getters below go through GetHeaderItem, so a missing
                // or non-string card gives an empty string and replaces the backing field.
                instrument = GetHeaderItem("INSTRUME");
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
            { // TELESCOP= 'Sky Watcher Esprit 150mm f/5'   /
                telescope = GetHeaderItem("TELESCOP");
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
                observer = GetHeaderItem("OBSERVER");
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
            { // OBJECT  = '_Moon                '/
                objectus = GetHeaderItem("OBJECT");
                return objectus;
            }
            set
            {
                objectus = value;
            }
        }
        public string Filter
        {
            get
            { // FILTER  = 'LP                     '/
                filter = GetHeaderItem("FILTER");
                return filter;
            }
            set
            {
                filter = value;
            }
        }

        public int CBLACK
        { // CBLACK  =                   13
            get
            {
                // Read-only; 0 when the card is missing or its value is not a boxed int.
                int value = 0;

                try
                {
                    int i = IndexOfHeader("CBLACK");
                    if (i >= 0)
                        value = (int)header[i].value;
                }
                catch
                {
                    value = 0;
                }
                return value;
            }
        }

        public int CWHITE
        { // CWHITE  =                 5133
            get
            {
                // Falls back to DATAMAX, so with neither card present the result is 65535.
                int value = DATAMAX;

                try
                {
                    int i = IndexOfHeader("CWHITE");
                    if (i >= 0)
                        value = (int)header[i].value;
                }
                catch
                {
                }
                return value;
            }
        }

        public int DATAMAX
        { //DATAMAX =                65535
            get
            {
                // 65535 when the card is missing or its value is not a boxed int.
                int value = 65535;

                try
                {
                    int i = IndexOfHeader("DATAMAX");
                    if (i >= 0)
                        value = (int)header[i].value;
                }
                catch
                {
                    value = 65535;
                }
                return value;
            }
        }


        private string GetHeaderItem(string header_item_name)
        {
            // Shared lookup for string cards. It returns the value cast to string, or an empty
            // string when the card is missing or the value is another type, because the failed
            // cast is caught.
            string value = string.Empty;

            try
            {
                int i = IndexOfHeader(header_item_name);
                if (i >= 0)
                    value = (string)header[i].value;
            }
            catch
            {
                value = string.Empty;
            }
            return value;
        }

        /// <summary>
        /// Hands out and accepts the list itself, so changes a caller makes are seen by every
        /// getter and save method.
        /// </summary>
        public List<FITheaderItem> Header
        {
            get { return header; }
            set { header = value; }
        }

        public string Soft
        {
            get { return soft; }
            set { soft = value; }
        }

        public string Creator
        {
            get { return creator; }
            set { creator = value; }
        }

        /// <summary>
        /// Returns true only when the header starts with SIMPLE, contains END, NAXIS1, NAXIS2 and
        /// BITPIX, passes the size checks, and every sample is converted. When an exception is the
        /// cause of false, LastError holds its message.
        /// </summary>
        public bool Open(string path)
        {
            float pixelval;
            int bitPerPixel;
            BinaryReader reader;
            byte[] Aval;
            FileStream inputStream;
            double avg;
            int position;
            float matScale, matMin;
            double sum, stdev, avgOld, n, counter;

            int data_len, overshot;

            bool resultado = false;

            // A missing file returns false without touching header or LastError.
            if (File.Exists(path))
                inputStream = File.OpenRead(path);
            else
                return false;

            reader = new BinaryReader(inputStream);
            try
            {
                // The previous cards are dropped before parsing, so even a failed Open leaves none
                // of them behind.
                if (header != null)
                {
                    header.Clear();
                    header = null;
                }
                
                header = GetHeader(reader);
                if (header != null)
                    if (header.Count != 0)
                    {
                        // Stream position just after the END card. COMMENT cards were read but not
                        // kept, so this byte count includes them while header.Count would not.
                        data_len = (int)inputStream.Position;

                        // Index 0 is always SIMPLE, because GetHeader rejects anything else, so >
                        // 0 just means present. BITPIX is not checked here; if it is missing,
                        // header[-1] throws and the catch below returns false.
                        if (IndexOfHeader("END") > 0 && IndexOfHeader("NAXIS1") > 0 && IndexOfHeader("NAXIS2") > 0)
                        {
                            int width = (int)header[IndexOfHeader("NAXIS1")].value;
                            int height = (int)header[IndexOfHeader("NAXIS2")].value;
                            // Bytes per sample: BITPIX 8 gives 1, 16 gives 2, and 32 or -32 give
                            // 4.
                            bitPerPixel = Math.Abs((int)header[IndexOfHeader("BITPIX")].value) / 8;

                            // Rejects non-positive sizes and any image needing more bytes than the
                            // whole file. The long product keeps large NAXIS values from
                            // overflowing int, and Math.Max keeps the factor at least 1 so a
                            // BITPIX below 8 still checks width × height.
                            if (width <= 0 || height <= 0 ||
                                (long)width * height * Math.Max(bitPerPixel, 1) > inputStream.Length)
                            {
                                reader.Close();
                                inputStream.Close();
                                return false;
                            }

                            // Holds BSCALE, the multiplier; a missing card throws on header[-1],
                            // and that or an unconvertible value falls back to 1.
                            float matOffset;
                            try
                            {
                                matOffset = (float)Convert.ToDouble(header[IndexOfHeader("BSCALE")].value);
                            }
                            catch { matOffset = 1; }
                            matMin = 0;
                            try
                            {
                                // BZERO, the additive offset. When it is missing, 16-bit data
                                // assumes 32768 so signed samples map to 0–65535, 8-bit assumes 0,
                                // and 4-byte data keeps 0.
                                matMin = (float)Convert.ToDouble(header[IndexOfHeader("BZERO")].value);
                            }
                            catch
                            {
                                switch (bitPerPixel)
                                {
                                    case (1):
                                        {
                                            matMin = 0;
                                            break;
                                        }
                                    case (2):
                                        {
                                            matMin = 32768;
                                            break;
                                        }
                                }
                            }
                            // Extra multiplier fixed at 1, so each stored value is (BZERO + raw ×
                            // BSCALE) × matScale.
                            matScale = 1;

                            // The previous image is replaced only here, after the size checks; an
                            // exception while reading samples leaves this new image partly filled.
                            image = new RawImage(width, height, 1);
                            Aval = new byte[bitPerPixel];
                            image.SetImageSum(0, 0);
                            image.SetImageMean(0, 0);
                            // Min starts at float.MaxValue so the first sample always replaces it.
                            image.SetImageMin(float.MaxValue, 0);
                            image.SetImageMax(0, 0);

                            // Running state for Welford's method. avg is the running mean, stdev
                            // accumulates the sum of squared deviations, n is the 1-based index of
                            // the current sample, and counter ends as the sample count.
                            avg = 0;
                            n = 1;
                            avgOld = 0;
                            stdev = 0;
                            counter = 0;
                            sum = 0;

                            // Data starts at the next 2880-byte boundary after the header. For
                            // example, 12 cards read gives 960 bytes, overshot 1920, and a seek to
                            // 2880; a header already ending on a boundary gives overshot 0.
                            overshot = (data_len % 2880);
                            if (overshot > 0)
                                overshot = (2880 - overshot);
                            data_len += overshot;
                            inputStream.Seek(data_len, SeekOrigin.Begin);
                            position = 0;
                            int x, y;

                            // Runs width × height times. position, not x or y, decides where each
                            // sample goes, so image.Data receives the samples in file order.
                            for (y = 0; y < width; y++)
                            {
                                for (x = 0; x < height; x++)
                                {
                                    // 8-bit samples are read as unsigned bytes, 0–255.
                                    if (bitPerPixel == 1)
                                        pixelval = (int)reader.ReadByte();
                                    else
                                        if (bitPerPixel == 2)
                                    {
                                        // FITS integers are big-endian. Swapping the two bytes
                                        // lets BitConverter read them as a signed 16-bit value on
                                        // a little-endian machine; for example, bytes 80 00 give
                                        // -32768.
                                        Aval = reader.ReadBytes(bitPerPixel);
                                        byte aux = Aval[1];
                                        Aval[1] = Aval[0];
                                        Aval[0] = aux;
                                        pixelval = (int)BitConverter.ToInt16(Aval, 0);
                                    }
                                    else
                                        if (bitPerPixel == 4)
                                    {
                                        // Negative BITPIX (-32) means an IEEE float and positive
                                        // (32) a signed 32-bit integer; Array.Reverse flips the
                                        // big-endian bytes for BitConverter.
                                        Aval = reader.ReadBytes(4);
                                        Array.Reverse(Aval);
                                        pixelval = (int)header[IndexOfHeader("BITPIX")].value < 0 ? BitConverter.ToSingle(Aval, 0) : BitConverter.ToInt32(Aval, 0);
                                    }
                                    else
                                    {
                                        // Any other sample width, such as a 64-bit BITPIX, stores
                                        // 0.
                                        pixelval = 0;
                                    }
                                    // With BZERO 32768 and BSCALE 1, raw -32768 becomes 0 and raw
                                    // 32767 becomes 65535.
                                    pixelval = (matMin + pixelval * matOffset) * matScale;
                                    image.Data[position++] = pixelval;

                                    float val = pixelval;
                                    if (val > image.GetImageMax(0))
                                        image.SetImageMax(val, 0);
                                    if (val < image.GetImageMin(0))
                                        image.SetImageMin(val, 0);
                                    sum += val;
                                    avgOld = avg;
                                    // Welford update. For samples 2 then 4: after the first, avg
                                    // is 2 and stdev 0; after the second, avg is 3 and stdev gains
                                    // (4−2)·(4−3) = 2.
                                    avg = avg + (val - avg) / n;
                                    stdev = stdev + (val - avgOld) * (val - avg);
                                    counter = n;
                                    n++;
                                }
                            }
                            image.SetImageSum((float)sum, 0);
                            // counter equals the sample count and cannot be 0, since width and
                            // height were checked positive. Continuing the example, the mean is
                            // 6/2 = 3 and the population deviation is sqrt(2/2) = 1.
                            image.SetImageMean((float)(sum / counter), 0);
                            image.SetImageStdDev((float)Math.Sqrt(stdev / counter), 0);

                            resultado = true;
                        }
                    }
            }
            catch (Exception e)
            {
                LastError = e.Message;
                resultado = false;
            }
            // Both streams close here after the try, as they do before the early size-check return
            // above.
            reader.Close();
            inputStream.Close();
            return resultado;
        }

        public List<FITheaderItem> GetHeader(string path)
        {
            // Clears the instance list and sets it to a new empty one, then parses into a separate
            // list that is only returned. After this call the typed getters see no cards. Returns
            // null when the file does not exist.
            List<FITheaderItem> hder = null;

            if (header != null)
            {
                header.Clear();
                header = null;
            }
            header = new List<FITheaderItem>();

            if (File.Exists(path))
            {
                using (FileStream inputstream = File.OpenRead(path))
                {
                    BinaryReader reader;
                    reader = new BinaryReader(inputstream);
                    hder = GetHeader(reader);
                    reader.Close();
                    inputstream.Close();
                }
            }
            return hder;
        } // get header

        public List<FITheaderItem> GetHeader(BinaryReader reader)
        {
            // Reads 80-byte cards from the reader's current position until END, a short read, or a
            // first card that is not SIMPLE, which yields an empty list. COMMENT cards are read
            // but not kept, and any exception stops parsing with the cards gathered so far.
            List<FITheaderItem> header = new List<FITheaderItem>();

            // Empties the instance list in place, so a caller still holding that list, for example
            // through Header, sees it emptied too.
            if (this.header != null)
                this.header.Clear();

            try
            {
                // Each read fills only 80 of the 81 bytes, and a new FITheaderItem parses that
                // buffer for every card.
                byte[] buffer = new byte[81];
                int len = 0;
                while ((reader.Read(buffer, 0, 80)) == 80)
                {
                    len += 80;
                    FITheaderItem aux = new FITheaderItem(buffer);
                    if (aux.name != "COMMENT")
                    {
                        // A first kept card other than SIMPLE ends parsing with an empty list,
                        // which Open treats as failure.
                        if (header.Count == 0 && aux.name != "SIMPLE")
                            break;
                        header.Add(aux);
                        if (aux.name == "END")
                            break;
                    }
                }
            }
            catch
            {
            }
            return header;
        } // get header

        /// <summary>
        /// Writes a 16-bit FITS file from data indexed [x, y], with x below image.Width and y below
        /// image.Height. Only the cards already in header are written, so they must describe that
        /// size. avg returns the mean of the input values before the offset.
        /// </summary>
        public bool Save(string path, ref int[,] data, ref double avg)
        {
            byte[] buffer;
            BinaryWriter writer;
            int data_len, overshot, rowfill;
            int x, y, val;
            FileStream outputstream;
            bool resultado = true;

            if (image == null)
                return false;

            if (image.ColorPlanes > 1)
                image.ToGray();

            if (header == null)
                InitHeader();

            // InitHeader adds no END, so each save appends one here when it is missing, and the
            // card stays in the list afterwards.
            if (IndexOfHeader("END") < 0)
                header.Add(new FITheaderItem("END", typeof(string), string.Empty, string.Empty));
 
            // Opened outside the try, so an exception from File.Open reaches the caller instead of
            // producing false.
            outputstream = File.Open(path, FileMode.Create, FileAccess.Write, FileShare.ReadWrite);

            writer = new BinaryWriter(outputstream);

            try
            {
                foreach (FITheaderItem element in header)
                {
                    writer.Write(element.GetHeader());
                }

                // Header size at 80 bytes per card; spaces fill it out to a 2880-byte block. For
                // example, 10 cards make 800 bytes and overshot 2080. This relies on each card
                // being written as 80 bytes.
                data_len = header.Count * 80;

                overshot = (data_len % 2880);
                if (overshot > 0)
                    overshot = (2880 - overshot);

                data_len += overshot;

                for (int p = 0; p < overshot; p++) writer.Write((byte)32);
                avg = 0;

                for (y = 0; y < image.Height; y++)
                {
                    for (x = 0; x < image.Width; x++)
                    {
                        val = data[x, y];
                        avg = avg + val;
                        
                        // Subtracting 32768 pairs with BZERO 32768: 40000 becomes 7232 (0x1C40),
                        // written as bytes 1C 40 after the swap below. The short cast is unchecked
                        // by default, so inputs outside 0–65535 wrap; 70000 gives -28304.
                        val = val - 32768;

                        // BitConverter returns host order; swapping the two bytes gives the
                        // big-endian order FITS needs on a little-endian machine.
                        buffer = BitConverter.GetBytes((short)val);
                        byte aux = buffer[0];

                        buffer[0] = buffer[1];
                        buffer[1] = aux;
                        
                        writer.Write(buffer);
                    }
                }

                // Mean of the raw inputs over all Width × Height pixels.
                avg = avg / (image.Height * image.Width);

                // Zero bytes fill the data to a whole 2880-byte block, and the outer % 2880 makes
                // the fill 0 when the size already fits. For example, 100 × 100 pixels make 20000
                // bytes; 20000 % 2880 is 2720, so the fill is 160.
                rowfill = (2880 - ((image.Width * image.Height * 2) % 2880)) % 2880;

                for (y = 0; y < rowfill; y++)
                    writer.Write((byte)0);
            }
            catch (Exception)
            {
                // Any failure inside the try, such as data smaller than the image, returns false,
                // and the bytes already written remain in the file.
                resultado = false;
            }
            writer.Close();
            outputstream.Close();
            return resultado;
        }

        /// <summary>
        /// Produces the same bytes and avg as Save, but collects all pixel bytes in a MemoryStream
        /// and copies them to the file in one pass after the header and padding.
        /// </summary>
        public bool SaveMem(string path, ref int[,] data, ref double avg)
        {
            byte[] buffer;
            BinaryWriter writer;
            int data_len, overshot, rowfill;
            int x, y, val;
            FileStream outputstream;
            MemoryStream ms;
            bool resultado = true;

            if (image == null)
                return false;

            if (image.ColorPlanes > 1)
                image.ToGray();

            if (header == null)
                InitHeader();

            if (IndexOfHeader("END") < 0)
                header.Add(new FITheaderItem("END", typeof(string), string.Empty, string.Empty));
            ms = new MemoryStream();

            outputstream = File.Open(path, FileMode.Create, FileAccess.Write, FileShare.ReadWrite);

            writer = new BinaryWriter(outputstream);

            try
            {
                foreach (FITheaderItem element in header)
                {
                    writer.Write(element.GetHeader());
                }

                data_len = header.Count * 80;

                overshot = (data_len % 2880);
                if (overshot > 0)
                    overshot = (2880 - overshot);

                data_len += overshot;

                for (int p = 0; p < overshot; p++) writer.Write((byte)32);
                avg = 0;

                for (y = 0; y < image.Height; y++)
                {
                    for (x = 0; x < image.Width; x++)
                    {
                        val = data[x, y];
                        avg = avg + val;

                        val = val - 32768;

                        buffer = BitConverter.GetBytes((short)val);
                        byte aux = buffer[0];

                        buffer[0] = buffer[1];
                        buffer[1] = aux;

                        ms.Write(buffer, 0, 2);
                    }
                }

                // Rewinds so CopyTo starts at the first pixel byte; without this, nothing would be
                // copied.
                ms.Seek(0, SeekOrigin.Begin);
                ms.CopyTo(writer.BaseStream);

                avg = avg / (image.Height * image.Width);

                rowfill = (2880 - ((image.Width * image.Height * 2) % 2880)) % 2880;

                for (y = 0; y < rowfill; y++)
                    writer.Write((byte)0);
            }
            catch (Exception)
            {
                resultado = false;
            }
            writer.Close();
            outputstream.Close();
            ms.Close();
            writer.Dispose();
            outputstream.Dispose();
            ms.Dispose();
            return resultado;
        }

        
        /// <summary>
        /// Same layout as Save for unsigned 16-bit input, with no mean computed. data[x, y] - 32768
        /// is done in int and always fits a short, so 0 is written as bytes 80 00 and 65535 as 7F
        /// FF.
        /// </summary>
        public bool Save16NoAverage(string path, ref ushort[,] data)
        {
            byte[] buffer;
            BinaryWriter writer;
            int data_len, overshot, rowfill;
            int x, y;
            FileStream outputstream;
            bool resultado = true;

            if (image == null)
                return false;

            if (image.ColorPlanes > 1)
                image.ToGray();

            if (header == null)
                InitHeader();

            if (IndexOfHeader("END") < 0)
                header.Add(new FITheaderItem("END", typeof(string), string.Empty, string.Empty));

            outputstream = File.Open(path, FileMode.Create, FileAccess.Write, FileShare.ReadWrite);

            writer = new BinaryWriter(outputstream);

            try
            {
                foreach (FITheaderItem element in header)
                {
                    writer.Write(element.GetHeader());
                }

                data_len = header.Count * 80;

                overshot = (data_len % 2880);
                if (overshot > 0)
                    overshot = (2880 - overshot);

                data_len += overshot;

                for (int p = 0; p < overshot; p++) writer.Write((byte)32);

                for (y = 0; y < image.Height; y++)
                {
                    for (x = 0; x < image.Width; x++)
                    {
                        buffer = BitConverter.GetBytes((short)(data[x, y] - 32768));
                        byte aux = buffer[0];

                        buffer[0] = buffer[1];
                        buffer[1] = aux;

                        writer.Write(buffer);
                    }
                }
                
                rowfill = (2880 - ((image.Width * image.Height * 2) % 2880)) % 2880;

                for (y = 0; y < rowfill; y++)
                    writer.Write((byte)0);
            }
            catch (Exception)
            {
                resultado = false;
            }
            writer.Close();
            outputstream.Close();
            return resultado;
        }

        /// <summary>
        /// Same output as Save16NoAverage, with the pixel bytes held in a MemoryStream until they
        /// are copied after the header.
        /// </summary>
        public bool Save16MemNoAverage(string path, ref ushort[,] data)
        {
            byte[] buffer;
            BinaryWriter writer;
            int data_len, overshot, rowfill;
            int x, y;
            FileStream outputstream;
            MemoryStream ms;
            bool resultado = true;

            if (image == null)
                return false;

            if (image.ColorPlanes > 1)
                image.ToGray();

            if (header == null)
                InitHeader();

            if (IndexOfHeader("END") < 0)
                header.Add(new FITheaderItem("END", typeof(string), string.Empty, string.Empty));
            ms = new MemoryStream();

            outputstream = File.Open(path, FileMode.Create, FileAccess.Write, FileShare.ReadWrite);

            writer = new BinaryWriter(outputstream);

            try
            {
                foreach (FITheaderItem element in header)
                {
                    writer.Write(element.GetHeader());
                }

                data_len = header.Count * 80;

                overshot = (data_len % 2880);
                if (overshot > 0)
                    overshot = (2880 - overshot);

                data_len += overshot;
                for (int p = 0; p < overshot; p++) writer.Write((byte)32);

                for (y = 0; y < image.Height; y++)
                {
                    for (x = 0; x < image.Width; x++)
                    {
                        buffer = BitConverter.GetBytes((short)(data[x, y] - 32768));
                        byte aux = buffer[0];

                        buffer[0] = buffer[1];
                        buffer[1] = aux;

                        ms.Write(buffer, 0, 2);
                    }
                }
                // The rewind is needed for the same reason as in SaveMem.
                ms.Seek(0, SeekOrigin.Begin);
                ms.CopyTo(writer.BaseStream);

                rowfill = (2880 - ((image.Width * image.Height * 2) % 2880)) % 2880;

                for (y = 0; y < rowfill; y++)
                    writer.Write((byte)0);
            }
            catch (Exception)
            {
                resultado = false;
            }
            writer.Close();
            outputstream.Close();
            ms.Close();
            writer.Dispose();
            outputstream.Dispose();
            ms.Dispose();
            return resultado;
        }


        /// <summary>
        /// Writes the caller's bytes unchanged as the data unit, so data must already hold
        /// big-endian 16-bit samples with the 32768 offset applied. It must be at least Width ×
        /// Height × 2 bytes long; a shorter array makes Write throw, which returns false.
        /// </summary>
        public bool Save16MemXORNoAverage(string path, ref byte[] data)
        {
            BinaryWriter writer;
            int data_len, overshot, rowfill;
            int y;
            FileStream outputstream;
            bool resultado = true;

            if (image == null)
                return false;

            if (image.ColorPlanes > 1)
                image.ToGray();

            if (header == null)
                InitHeader();

            if (IndexOfHeader("END") < 0)
                header.Add(new FITheaderItem("END", typeof(string), string.Empty, string.Empty));

            outputstream = File.Open(path, FileMode.Create, FileAccess.Write, FileShare.ReadWrite);
            writer = new BinaryWriter(outputstream);

            try
            {
                foreach (FITheaderItem element in header)
                {
                    writer.Write(element.GetHeader());
                }

                data_len = header.Count * 80;

                overshot = (data_len % 2880);
                if (overshot > 0)
                    overshot = (2880 - overshot);

                data_len += overshot;
                for (int p = 0; p < overshot; p++) writer.Write((byte)32);

                // Only the first Width × Height × 2 bytes are written; any extra bytes in data are
                // ignored.
                writer.Write(data, 0, image.Width * image.Height * 2);

                rowfill = (2880 - ((image.Width * image.Height * 2) % 2880)) % 2880;

                for (y = 0; y < rowfill; y++)
                    writer.Write((byte)0);
            }
            catch (Exception)
            {
                resultado = false;
            }
            writer.Close();
            outputstream.Close();
            writer.Dispose();
            outputstream.Dispose();
            return resultado;
        }

                   
        /// <summary>
        /// Same bytes as Save16MemXORNoAverage, but the whole file (header, padding, pixels and
        /// fill) is built in a MemoryStream and copied to disk at the end. A failure also records
        /// its message in LastError.
        /// </summary>
        public bool Save16MemXORNoAverage2(string path, ref byte[] data)
        {
            BinaryWriter writer;
            int data_len, overshot, rowfill;
            FileStream outputstream;
            MemoryStream ms;
            bool resultado = true;

            if (image == null)
                return false;

            if (image.ColorPlanes > 1)
                image.ToGray();

            if (header == null)
                InitHeader();

            if (IndexOfHeader("END") < 0)
                header.Add(new FITheaderItem("END", typeof(string), string.Empty, string.Empty));

            ms = new MemoryStream();

            outputstream = File.Open(path, FileMode.Create, FileAccess.Write, FileShare.ReadWrite);
            writer = new BinaryWriter(outputstream);

            try
            {
                foreach (FITheaderItem element in header)
                {
                    // GetHeader() is called twice per card, once for the bytes and once for their
                    // length.
                    ms.Write(element.GetHeader(),0,element.GetHeader().Length);
                }

                data_len = header.Count * 80;

                overshot = (data_len % 2880);
                if (overshot > 0)
                    overshot = (2880 - overshot);

                data_len += overshot;
                for (int p = 0; p < overshot; p++) ms.WriteByte(32);

                ms.Write(data, 0, image.Width * image.Height * 2);

                rowfill = (2880 - ((image.Width * image.Height * 2) % 2880)) % 2880;

                for (int x = 0; x < rowfill; x++)
                    ms.WriteByte(0);

                // Rewinds the assembled file so CopyTo writes it from the first header byte.
                ms.Seek(0, SeekOrigin.Begin);
                ms.CopyTo(writer.BaseStream);
            }
            catch (Exception e)
            {
                LastError = e.Message;
                resultado = false;
            }
            writer.Close();
            outputstream.Close();
            ms.Close();
            writer.Dispose();
            outputstream.Dispose();
            ms.Dispose();
            return resultado;
        }


        /// <summary>
        /// Linear, case-sensitive exact match on the card name that returns the first match, so
        /// with duplicate names the later cards are never found. Returns -1 when there is no list
        /// or no match; callers either test for that or let header[-1] throw inside a try.
        /// </summary>
        public int IndexOfHeader(string name)
        {

            if (header != null)
            {
                int i;
                for (i = 0; i < header.Count; i++)
                    if (header[i].name == name)
                        break;
                if (i < header.Count)
                    return i;
            }
            return -1;
        }

        /// <summary>
        /// Replaces a card with the same name in place, keeping its position. A new card goes just
        /// before the last one, which keeps END last when the list ends with END; after InitHeader,
        /// which adds no END, it lands before the final DATE card. An empty list makes Insert throw
        /// at index -1, and a null list throws a null reference.
        /// </summary>
        public void AddItem(FITheaderItem item)
        {
            int i = IndexOfHeader(item.name);
            if (i >= 0)
            {
                header[i] = null;
                header[i] = item;
            }
            else
            {
                header.Insert(header.Count - 1, item);
            }
        }

        /// <summary>
        /// Replaces any existing list with a full card list built from the backing fields and image
        /// statistics, ending with END. Optional cards appear only when their field differs from
        /// its default.
        /// </summary>
        public void InitHeaderOLD()
        {
            header = new List<FITheaderItem>();
            header.Add(new FITheaderItem("SIMPLE", typeof(Boolean), true, string.Empty));

            if (image != null)
            {
                header.Add(new FITheaderItem("BITPIX", typeof(int), 16, string.Empty));
                header.Add(new FITheaderItem("NAXIS", typeof(int), 2, string.Empty));
                header.Add(new FITheaderItem("NAXIS1", typeof(int), image.Width, string.Empty));
                header.Add(new FITheaderItem("NAXIS2", typeof(int), image.Height, string.Empty));
            }
            header.Add(new FITheaderItem("CREATOR", typeof(string), creator, string.Empty));
            // DATE is the local save time formatted yyyy-MM-ddTHH:mm:ss.
            header.Add(new FITheaderItem("DATE", typeof(string), System.DateTime.Now.ToString("yyyy-MM-ddTHH:mm:ss"), "SAVED DATE3"));

            // Written only when dateObs is not the 1900 marker; only the UTC date part goes out,
            // and ToUniversalTime treats an Unspecified kind as local time.
            if (dateObs != new DateTime(1900, 1, 1))
            {
                header.Add(new FITheaderItem("DATE-OBS", typeof(string), dateObs.ToUniversalTime().ToString("yyyy-MM-dd"), "UTC DATE OF OBSERVATION (YYYY-MM-DD)"));
                header.Add(new FITheaderItem("INSDATE2", typeof(string), "INSDATE2", "UTC DATE OF OBSERVATION (YYYY-MM-DD)"));
            }

            if (exposure > 0)
                header.Add(new FITheaderItem("EXPTIME", typeof(double), exposure, string.Empty));

            header.Add(new FITheaderItem("BZERO", typeof(double), 32768.0, string.Empty));
            header.Add(new FITheaderItem("BSCALE", typeof(double), 1.0, string.Empty));

            // The RA, Dec and EQUINOX group is written only when both strings are non-empty.
            if (rAsc != string.Empty && decl != string.Empty)
            {
                header.Add(new FITheaderItem("OBJCTRA", typeof(string), rAsc, "MANUAL RA (HH MM SS.SSS)"));
                header.Add(new FITheaderItem("OBJCTDEC", typeof(string), decl, "MANUAL DEC (+dd mm ss.ss)"));
                header.Add(new FITheaderItem("EQUINOX", typeof(int), 2000, "MANUAL EQUINOX"));
            }

            if (image != null)
            {
                // GetInfo is called before Min and Max are read; they are scaled by 65535 and
                // truncated, so a Min of 0.01 gives CBLACK 655.
                image.GetInfo();
                header.Add(new FITheaderItem("CBLACK", typeof(int), (int)(image.Min[0] * 65535.0f), string.Empty));
                header.Add(new FITheaderItem("CWHITE", typeof(int), (int)(image.Max[0] * 65535.0f), string.Empty));
                header.Add(new FITheaderItem("BMIN", typeof(double), 0.0, string.Empty));
                header.Add(new FITheaderItem("DATAMAX", typeof(double), 65535.0, string.Empty));
            }

            if (instrument != string.Empty)
                header.Add(new FITheaderItem("INSTRUME", typeof(string), instrument, string.Empty));

            if (telescope != string.Empty)
                header.Add(new FITheaderItem("TELESCOP", typeof(string), telescope, string.Empty));

            if (observer != string.Empty)
                header.Add(new FITheaderItem("OBSERVER", typeof(string), observer, string.Empty));

            if (objectus != string.Empty)
                header.Add(new FITheaderItem("OBJECT", typeof(string), objectus, string.Empty));

            if (filter != string.Empty)
                header.Add(new FITheaderItem("FILTER", typeof(string), filter, string.Empty));

            // Pixel sizes are written only when both are nonzero.
            if (pixelSizeX != 0 && pixelSizeY != 0)
            {
                header.Add(new FITheaderItem("XPIXSZ", typeof(double), pixelSizeX, string.Empty));
                header.Add(new FITheaderItem("YPIXSZ", typeof(double), pixelSizeY, string.Empty));
            }

            if (focalLenght != 0)
                header.Add(new FITheaderItem("FOCALLEN", typeof(double), focalLenght, string.Empty));

            // Binning is always written, as 1 unless a setter or getter changed the field.
            header.Add(new FITheaderItem("XBINNING", typeof(int), binningX, string.Empty));
            header.Add(new FITheaderItem("YBINNING", typeof(int), binningY, string.Empty));

            header.Add(new FITheaderItem("SOFTWARE", typeof(string), soft, string.Empty));

            // The closing END card is what makes AddItem insert new cards before it.
            header.Add(new FITheaderItem("END"));
        }

        
        /// <summary>
        /// Minimal replacement header: SIMPLE, the size cards when image is set, BZERO 32768 and
        /// BSCALE 1 to match the offset the savers apply, DATE-OBS unless dateObs is the 1900
        /// marker, and the save time. It adds no END; the save methods append it.
        /// </summary>
        public void InitHeader()
        {
            header = new List<FITheaderItem>();
            header.Add(new FITheaderItem("SIMPLE", typeof(Boolean), true, string.Empty));

            if (image != null)
            {
                header.Add(new FITheaderItem("BITPIX", typeof(int), 16, string.Empty));
                header.Add(new FITheaderItem("NAXIS", typeof(int), 2, string.Empty));
                header.Add(new FITheaderItem("NAXIS1", typeof(int), image.Width, string.Empty));
                header.Add(new FITheaderItem("NAXIS2", typeof(int), image.Height, string.Empty));
            }

            header.Add(new FITheaderItem("BZERO", typeof(double), 32768.0, string.Empty));
            header.Add(new FITheaderItem("BSCALE", typeof(double), 1.0, string.Empty));

            if (dateObs != new DateTime(1900, 1, 1))
            {
                header.Add(new FITheaderItem("DATE-OBS", typeof(string), dateObs.ToUniversalTime().ToString("yyyy-MM-dd"), "UTC DATE OF OBSERVATION (YYYY-MM-DD)"));
                header.Add(new FITheaderItem("INSDATE2", typeof(string), "INSDATE2", "UTC DATE OF OBSERVATION (YYYY-MM-DD)"));
            }

            header.Add(new FITheaderItem("DATE", typeof(string), System.DateTime.Now.ToString("yyyy-MM-ddTHH:mm:ss"), "SAVED DATE3"));
        }

        /// <summary>
        /// Takes a flat row-major float array indexed y × Width + x. Each value is truncated toward
        /// zero by the int cast, offset by 32768 and written as big-endian int16, so 1000.9 is
        /// written as -31768.
        /// </summary>
        public bool SaveMonoArray(string path, ref float[] data)
        {
            byte[] buffer;
            BinaryWriter writer;
            int data_len, overshot, rowfill;
            int x, y, val;
            FileStream outputstream;
            bool resultado = true;

            if (image == null)
                return false;

            if (image.ColorPlanes > 1)
                image.ToGray();

            if (header == null)
                InitHeader();

            if (IndexOfHeader("END") < 0)
                header.Add(new FITheaderItem("END", typeof(string), string.Empty, string.Empty));

            outputstream = File.Open(path, FileMode.Create, FileAccess.Write, FileShare.ReadWrite);

            writer = new BinaryWriter(outputstream);

            try
            {
                foreach (FITheaderItem element in header)
                {
                    writer.Write(element.GetHeader());
                }

                data_len = header.Count * 80;

                overshot = (data_len % 2880);
                if (overshot > 0)
                    overshot = (2880 - overshot);

                data_len += overshot;

                for (int p = 0; p < overshot; p++) writer.Write((byte)32);

                for (y = 0; y < image.Height; y++)
                {
                    for (x = 0; x < image.Width; x++)
                    {
                        val = (int)data[y * image.Width + x];
                        val = val - 32768;

                        buffer = BitConverter.GetBytes((short)(val));
                        byte aux = buffer[0];

                        buffer[0] = buffer[1];
                        buffer[1] = aux;

                        writer.Write(buffer);
                    }
                }

                rowfill = (2880 - ((image.Width * image.Height * 2) % 2880)) % 2880;

                for (y = 0; y < rowfill; y++)
                    writer.Write((byte)0);
            }
            catch (Exception)
            {
                resultado = false;
            }
            writer.Close();
            outputstream.Close();
            return resultado;
        }

        /// <summary>
        /// Encodes every pixel into an unmanaged buffer of Width × Height × 2 bytes before opening
        /// the file, then copies it in after the header. XOR with 32768 flips the top bit, which
        /// for 16-bit values equals subtracting 32768 modulo 65536: 1000 (0x03E8) becomes 0x83E8,
        /// written as bytes 83 E8.
        /// </summary>
        public unsafe bool SaveMemXOR(string path, ref int[,] data, ref double avg)
        {
            ushort tempi;
            BinaryWriter writer;
            byte* buf;
            int data_len, overshot, rowfill;
            int x, y;
            FileStream outputstream;
            UnmanagedMemoryStream uus;
            bool resultado = true;

            if (image == null)
                return false;

            if (image.ColorPlanes > 1)
                image.ToGray();

            if (header == null)
                InitHeader();

            if (IndexOfHeader("END") < 0)
                header.Add(new FITheaderItem("END", typeof(string), string.Empty, string.Empty));
            IntPtr unmanagedPointer = System.Runtime.InteropServices.Marshal.AllocHGlobal(image.Width * image.Height * 2);
            buf = (byte*)unmanagedPointer.ToPointer();
            avg = 0;
            for (y = 0; y < image.Height; y++)
            {
                for (x = 0; x < image.Width; x++)
                {
                    // The ushort cast keeps only the low 16 bits, so inputs outside 0–65535 wrap
                    // before averaging (70000 becomes 4464), and avg can then differ from Save's.
                    tempi = (UInt16)data[x, y];
                    avg = avg + tempi;
                    // Writing the high byte and then the low byte gives big-endian order without
                    // BitConverter; buf advances two bytes per pixel and ends exactly at the end
                    // of the buffer.
                    tempi = (UInt16)(tempi ^ 32768);
                    *(buf++) = (byte)((tempi & 0xFF00) >> 8);
                    *(buf++) = (byte)(tempi);
                }
            }
            avg = avg / (image.Width * image.Height);

            outputstream = File.Open(path, FileMode.Create, FileAccess.Write, FileShare.ReadWrite);
            writer = new BinaryWriter(outputstream);

            // Reads straight from the unmanaged buffer, so the buffer must stay allocated while
            // this stream is in use; FreeHGlobal runs only after the streams are closed.
            uus = new UnmanagedMemoryStream((byte*)(unmanagedPointer), image.Width * image.Height * 2);

            try
            {
                foreach (FITheaderItem element in header)
                {
                    writer.Write(element.GetHeader());
                }

                data_len = header.Count * 80;

                overshot = (data_len % 2880);
                if (overshot > 0)
                    overshot = (2880 - overshot);

                data_len += overshot;
                for (int p = 0; p < overshot; p++) writer.Write((byte)32);

                uus.CopyTo(writer.BaseStream);

                rowfill = (2880 - ((image.Width * image.Height * 2) % 2880)) % 2880;

                for (y = 0; y < rowfill; y++)
                    writer.Write((byte)0);
            }
            catch (Exception)
            {
                resultado = false;
            }
            writer.Close();
            uus.Close();
            outputstream.Close();
            writer.Dispose();
            uus.Dispose();
            outputstream.Dispose();
            // Releases the AllocHGlobal buffer; neither the pointer nor uus may be used after
            // this.
            System.Runtime.InteropServices.Marshal.FreeHGlobal(unmanagedPointer);
            return resultado;
        }

        
        /// <summary>
        /// Same encoding and avg as SaveMemXOR, but the whole file is assembled in a MemoryStream
        /// and copied to disk at the end.
        /// </summary>
        public unsafe bool SaveMemXOR2(string path, ref int[,] data, ref double avg)
        {
            ushort val;
            BinaryWriter writer;
            byte* buf;
            int data_len, overshot, rowfill;
            int x, y;
            FileStream outputstream;
            MemoryStream ms;
            UnmanagedMemoryStream uus;
            bool resultado = true;

            if (image == null)
                return false;

            if (image.ColorPlanes > 1)
                image.ToGray();

            if (header == null)
                InitHeader();

            if (IndexOfHeader("END") < 0)
                header.Add(new FITheaderItem("END", typeof(string), string.Empty, string.Empty));
            IntPtr unmanagedPointer = System.Runtime.InteropServices.Marshal.AllocHGlobal(image.Width * image.Height * 2);
            buf = (byte*)unmanagedPointer.ToPointer();
            avg = 0;
            for (y = 0; y < image.Height; y++)
            {
                for (x = 0; x < image.Width; x++)
                {
                    val = (UInt16)data[x, y];
                    avg = avg + val;
                    val = (UInt16)(val ^ 32768);
                    *(buf++) = (byte)((val & 0xFF00) >> 8);
                    *(buf++) = (byte)(val);
                }
            }
            avg = avg / (image.Width * image.Height);

            ms = new MemoryStream();
            outputstream = File.Open(path, FileMode.Create, FileAccess.Write, FileShare.ReadWrite);
            writer = new BinaryWriter(outputstream);

            uus = new UnmanagedMemoryStream((byte*)(unmanagedPointer), image.Width * image.Height * 2);

            try
            {
                foreach (FITheaderItem element in header)
                {
                    ms.Write(element.GetHeader(), 0, element.GetHeader().Length);
                }

                data_len = header.Count * 80;

                overshot = (data_len % 2880);
                if (overshot > 0)
                    overshot = (2880 - overshot);

                data_len += overshot;
                for (int p = 0; p < overshot; p++) ms.WriteByte(32);
                

                // Copies the encoded pixels from the unmanaged buffer into the in-memory file
                // after the header padding.
                uus.CopyTo(ms);
                rowfill = (2880 - ((image.Width * image.Height * 2) % 2880)) % 2880;

                for (y = 0; y < rowfill; y++)
                    ms.WriteByte(0);

                // Rewinds the assembled file before it is copied to disk.
                ms.Seek(0, SeekOrigin.Begin);
                ms.CopyTo(writer.BaseStream);
            }
            catch (Exception)
            {
                resultado = false;
            }
            writer.Close();
            uus.Close();
            outputstream.Close();
            ms.Close();
            writer.Dispose();
            uus.Dispose();
            outputstream.Dispose();
            ms.Dispose();
            System.Runtime.InteropServices.Marshal.FreeHGlobal(unmanagedPointer);
            return resultado;
        }

        
        /// <summary>
        /// Same as SaveMemXOR for unsigned 16-bit input; the UInt16 cast changes nothing here, so
        /// no value wraps.
        /// </summary>
        public unsafe bool SaveMemXOR16(string path, ref ushort[,] data, ref double avg)
        {
            ushort tempi;
            BinaryWriter writer;
            byte* buf;
            int data_len, overshot, rowfill;
            int x, y;
            FileStream outputstream;
            UnmanagedMemoryStream uus;
            bool resultado = true;

            if (image == null)
                return false;

            if (image.ColorPlanes > 1)
                image.ToGray();

            if (header == null)
                InitHeader();

            if (IndexOfHeader("END") < 0)
                header.Add(new FITheaderItem("END", typeof(string), string.Empty, string.Empty));
            IntPtr unmanagedPointer = System.Runtime.InteropServices.Marshal.AllocHGlobal(image.Width * image.Height * 2);
            buf = (byte*)unmanagedPointer.ToPointer();
            avg = 0;
            for (y = 0; y < image.Height; y++)
            {
                for (x = 0; x < image.Width; x++)
                {
                    // avg sums the input values before the top bit is flipped, so it is the mean
                    // of the data as given.
                    tempi = (UInt16)data[x, y];
                    avg = avg + tempi;
                    tempi = (UInt16)(tempi ^ 32768);
                    *(buf++) = (byte)((tempi & 0xFF00) >> 8);
                    *(buf++) = (byte)(tempi);
                }
            }
            avg = avg / (image.Width * image.Height);

            outputstream = File.Open(path, FileMode.Create, FileAccess.Write, FileShare.ReadWrite);
            writer = new BinaryWriter(outputstream);

            uus = new UnmanagedMemoryStream((byte*)(unmanagedPointer), image.Width * image.Height * 2);

            try
            {
                foreach (FITheaderItem element in header)
                {
                    writer.Write(element.GetHeader());
                }

                data_len = header.Count * 80;

                overshot = (data_len % 2880);
                if (overshot > 0)
                    overshot = (2880 - overshot);

                data_len += overshot;
                for (int p = 0; p < overshot; p++) writer.Write((byte)32);

                uus.CopyTo(writer.BaseStream);

                rowfill = (2880 - ((image.Width * image.Height * 2) % 2880)) % 2880;

                for (y = 0; y < rowfill; y++)
                    writer.Write((byte)0);
            }
            catch (Exception)
            {
                resultado = false;
            }
            writer.Close();
            uus.Close();
            outputstream.Close();
            writer.Dispose();
            uus.Dispose();
            outputstream.Dispose();
            System.Runtime.InteropServices.Marshal.FreeHGlobal(unmanagedPointer);
            return resultado;
        }

    }
}
