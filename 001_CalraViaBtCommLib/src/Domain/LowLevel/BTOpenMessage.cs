/*
 * Flat form of a message as parsed from or serialised to a frame; every property is a plain
 * auto-property with no checks.
 */
namespace CalraVia.BtCommLib.Domain.LowLevel
{
	/// <summary>
	/// Summary description for BTOpenMessage.
	/// </summary>
    public class BTOpenMessage
    {
        public string MsgType
        {
            get;
            set;
        }

        public string Who
        {
            get;
            set;
        }

        public string What
        {
            get;
            set;
        }

        public string Where
        {
            get;
            set;
        }

        public string Dimension
        {
            get;
            set;
        }

        /// <summary>
        /// Filled only for dimension messages carrying values; for other types it stays null.
        /// </summary>
        public string[] DimValues
        {
            get;
            set;
        }

        public string OpenRawMsg
        {
            get;
            set;
        }
    }
}
