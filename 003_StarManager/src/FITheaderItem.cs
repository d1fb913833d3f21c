using System;
using System.Globalization;
using System.Text;

namespace StarManager
{
    /// <summary>
    /// One 80-byte FITS header card: keyword, typed value and comment.
    /// </summary>
    public class FITheaderItem
    {
        public string name;
        public Type type;
        public object value;
        public string comment;

        public FITheaderItem(string name) : this(name, typeof(string), string.Empty, string.Empty)
        {
        }

        public FITheaderItem(string name, Type type, object value, string comment)
        {
            this.name = name;
            this.type = type;
            this.value = value;
            this.comment = comment ?? string.Empty;
        }

        public FITheaderItem(byte[] card)
        {
            string s = Encoding.ASCII.GetString(card, 0, 80);
            name = s.Substring(0, 8).Trim();
            type = typeof(string);
            value = string.Empty;
            comment = string.Empty;
            if (s.Substring(8, 2) != "= ")
            {
                comment = s.Substring(8).Trim();
                return;
            }
            string rest = s.Substring(10).TrimStart();
            bool quoted = rest.StartsWith("'");
            if (quoted)
            {
                int i = 1;
                var text = new StringBuilder();
                while (i < rest.Length && !(rest[i] == '\'' && (i + 1 >= rest.Length || rest[i + 1] != '\'')))
                {
                    text.Append(rest[i]);
                    i += rest[i] == '\'' ? 2 : 1;
                }
                value = text.ToString().TrimEnd();
                rest = i + 1 < rest.Length ? rest.Substring(i + 1) : string.Empty;
            }
            int slash = rest.IndexOf('/');
            if (slash >= 0)
                comment = rest.Substring(slash + 1).Trim();
            if (quoted)
                return;
            string v = (slash >= 0 ? rest.Substring(0, slash) : rest).Trim();
            int iv;
            double dv;
            if (v == "T" || v == "F")
                value = v == "T";
            else if (int.TryParse(v, NumberStyles.Integer, CultureInfo.InvariantCulture, out iv))
                value = iv;
            else if (double.TryParse(v.Replace('D', 'E'), NumberStyles.Float, CultureInfo.InvariantCulture, out dv))
                value = dv;
            else
                value = v;
            type = value.GetType();
        }

        public byte[] GetHeader()
        {
            string card = name.PadRight(8);
            if (name != "END" && value != null)
            {
                string v;
                if (value is bool)
                    v = ((bool)value ? "T" : "F").PadLeft(20);
                else if (type == typeof(double) || type == typeof(float) || value is double || value is float)
                {
                    v = Convert.ToDouble(value).ToString("R", CultureInfo.InvariantCulture);
                    if (v.IndexOfAny(new[] { '.', 'E' }) < 0)
                        v += ".0";
                    v = v.PadLeft(20);
                }
                else if (value is string)
                    v = ("'" + ((string)value).Replace("'", "''").PadRight(8) + "'").PadRight(20);
                else
                    v = Convert.ToString(value, CultureInfo.InvariantCulture).PadLeft(20);
                card += "= " + v;
                if (comment != string.Empty)
                    card += " / " + comment;
            }
            card = card.Length > 80 ? card.Substring(0, 80) : card.PadRight(80);
            return Encoding.ASCII.GetBytes(card);
        }
    }
}
