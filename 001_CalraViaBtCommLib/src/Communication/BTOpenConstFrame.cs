/*
 * String constants for the frames exchanged with the gateway; each one ends in "##", which the
 * frame reader uses as its end marker.
 */
using CalraVia.BtCommLib.Trace;

namespace CalraVia.BtCommLib.Communication
{
    public class BTOpenConstFrame
    {
        public static string ACK_FRM = "*#*1##";
        public static string NACK_FRM = "*#*0##";
        public static string CMDCHAN_FRM = "*99*0##";
        public static string MONCHAN_FRM = "*99*1##";
        /// <summary>
        /// Static initializers run in text order, so this must stay below ACK_FRM and NACK_FRM; a
        /// Contains check against it accepts either frame.
        /// </summary>
        public static string ACK_NACK_FRM = ACK_FRM+"|"+NACK_FRM;
        public static string NOT_IN_RANGE_FRM = "\\*#[0-9]([0-9])+##";
    }
}
