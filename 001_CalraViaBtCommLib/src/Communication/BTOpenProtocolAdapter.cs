/*
 * Converts in both directions between BTOpenMessage objects and Open frame strings. FromMsgToFrame
 * returns a preset raw frame unchanged, or builds one of four request kinds chosen by MsgType from
 * Who, What, Where, Dimension and DimValues. FromFrameToMsg strips the head and the two-character
 * tail, splits the body on '*', and returns a message tagged EventStatus or EventStatusDimension.
 * The class keeps no state besides its constant templates and a static logger.
 */
using System;
using System.Linq;
using System.Text;
using CalraVia.BtCommLib.Communication;
using CalraVia.BtCommLib.Domain.LowLevel;
using CalraVia.BtCommLib.Trace;

namespace CalraVia.BtCommLib.Communication

{
    public class BTOpenProtocolAdapter

    {



        #region Constants

        //LOGGER

        private static BTLibLogger logger = BTLibLogger.createLogger("BTOpenProtocolAdapter");



        /// <summary>
        /// Plain request template: Who "1", What "0" and Where "21" give "*1*0*21##".
        /// </summary>
        private const string _openRequest = "*{0}*{1}*{2}##";



        private const string _openRequestStatus = "*#{0}*{1}##";



        private const string _openRequestDimension = "*#{0}*{1}*{2}##";



        /// <summary>
        /// Slot {3} gets values that each already carry a leading '*', so Dimension "2" with values
        /// "10" and "5" gives "*#Who*Where*#2*10*5##".
        /// </summary>
        private const string _openRequestWriteDimension = "*#{0}*{1}*#{2}{3}##";



        private const string _openEventStatusHead = "*";



        private const string _openEventStatusDimensionHead = "*#";



        private const string _openFrameValueSeparator = "*";



        /// <summary>
        /// Dimension values start at this token index in the split body, after the Who, Where and
        /// Dimension tokens.
        /// </summary>
        private const int _openFrameValueIndexPosition = 3;



        private const string _openFrameTail = "##";



        #endregion

        /// <summary>
        /// Default Constructor
        /// </summary>
        public BTOpenProtocolAdapter()
        {
        }

        /// <summary>
        /// Transform a low level message to an Open frame
        /// </summary>
        /// <param name="theMsg"></param>
        /// <returns></returns>
        public String FromMsgToFrame(BTOpenMessage theMsg)
        {

            // When a raw frame is set it takes precedence over every typed field, and MsgType is
            // not looked at.
            if (theMsg.OpenRawMsg != null) return theMsg.OpenRawMsg;

            String result = null;
            //Dissect by Type
            String type = theMsg.MsgType;
            // An unlisted or null MsgType matches no case, so the method returns null.
            switch (type)
            {

                case "Request":
                    result = String.Format(_openRequest, theMsg.Who, theMsg.What, theMsg.Where);
                    break;
                case "RequestStatus":
                    result = String.Format(_openRequestStatus,

                        theMsg.Who,

                        theMsg.Where);
                    break;
                case "RequestDimension":
                    result = String.Format(_openRequestDimension,

                                                                theMsg.Who,

                                                                theMsg.Where,

                                                                theMsg.Dimension);
                    break;
                case "RequestWriteDimension":
                    StringBuilder values = new StringBuilder();
                    // For this message type DimValues must be set; an empty array gives a frame
                    // with no values, such as "*#W*X*#D##".
                    for (int i = 0; i < theMsg.DimValues.Length; i++)
                    {
                        values.Append('*').Append(theMsg.DimValues[i]);
                    }
                    result = String.Format(_openRequestWriteDimension,
                                            theMsg.Who,

                                            theMsg.Where,

                                            theMsg.Dimension,
                                            values.ToString());
                    break;

            }
            return result;
        }

        /// <summary>
        /// Transform an Open frame in a Low Level message
        /// </summary>
        /// <param name="theFrame"></param>
        /// <returns></returns>
        public BTOpenMessage FromFrameToMsg(String theFrame)
        {
            BTOpenMessage msg = null;
            String bodyFrame = null;
            string[] tokens = null;
            // The "*#" test has to come first, because every dimension frame also starts with "*".
            if (theFrame.StartsWith(_openEventStatusDimensionHead))
            {
                //Dimension Msg
                //DIAGNOSTICS*13**15#1#1#0*0*0####
                bodyFrame = theFrame.Substring(_openEventStatusDimensionHead.Length, theFrame.Length - _openEventStatusDimensionHead.Length - _openFrameTail.Length);
                logger.Debug("source: |" + theFrame + "| bodyFrame EventStatusDimension: |" + bodyFrame + "|");
                // Empty fields survive the split: "*#13**15*1*2##" gives the body "13**15*1*2" and
                // the tokens "13", "", "15", "1", "2", so Where is empty and the values are "1"
                // and "2".
                tokens = bodyFrame.Split(new String[] { _openFrameValueSeparator }, StringSplitOptions.None);
                // With fewer than three tokens this length is negative and the array allocation
                // throws.
                String[] values = new String[tokens.Length - _openFrameValueIndexPosition];
                Array.Copy(tokens, _openFrameValueIndexPosition, values, 0, values.Length);
                msg = new BTOpenMessage();
                msg.MsgType = "EventStatusDimension";
                msg.Who = tokens[0];
                msg.Where = tokens[1];
                msg.Dimension = tokens[2];
                msg.DimValues = values;
                msg.OpenRawMsg = theFrame;
                foreach (String tmp in tokens)
                {
                    logger.Debug("frame token: " + tmp);
                }
                foreach (String tmp in values)
                {
                    logger.Debug("value token: " + tmp);
                }
            }
            else if (theFrame.StartsWith(_openEventStatusHead))
            {
                //Simple Msg
                bodyFrame = theFrame.Substring(_openEventStatusHead.Length, theFrame.Length - _openEventStatusHead.Length - _openFrameTail.Length);
                logger.Debug("source: |" + theFrame + "| bodyFrame EventStatus: |" + bodyFrame + "|");
                // "*1*1*21##" gives the body "1*1*21", so Who, What and Where are 1, 1 and 21;
                // tokens past index 2 are not copied into the message.
                tokens = bodyFrame.Split(new String[] { _openFrameValueSeparator }, StringSplitOptions.None);
                msg = new BTOpenMessage();
                msg.MsgType = "EventStatus";
                msg.Who = tokens[0];
                msg.What = tokens[1];
                msg.Where = tokens[2];
                msg.OpenRawMsg = theFrame;
                foreach (String tmp in tokens)
                {
                    logger.Debug("frame token: " + tmp);
                }
            }
            else
            {
                logger.Warn("Frame match not found: " + theFrame);
            }
            // A frame that starts with neither head produces only a warning and a null result.
            return msg;

        }

    }

}
