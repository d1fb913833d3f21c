/*
 * Turns incoming frame text into message objects. BTOpenProtocolAdapter parses a frame into a
 * BTOpenMessage, a caller-supplied dictionary from MsgType code to class picks the object to
 * create, and BTOpenConverter.ConvertToHighMsg fills it. DissectFrames splits a buffer of several
 * frames and runs DissectFrame on each.
 */
using System;
using CalraVia.BtCommLib.Communication;
using CalraVia.BtCommLib.Domain.LowLevel;
using CalraVia.BtCommLib.Domain.Util;
using System.Reflection;
using System.Collections.Generic;
using CalraVia.BtCommLib.Trace;

namespace CalraVia.BtCommLib.Handlers
{
	/// <summary>
	/// Summary description for BTOpenEventHandler.
	/// </summary>
	public class BTOpenEventHandler
	{
		private static BTLibLogger logger=BTLibLogger.createLogger("BTOpenEventHandler");

		/// <summary>
		/// One converter and adapter per handler instance, reused by every call.
		/// </summary>
		private BTOpenConverter conv = new BTOpenConverter();
		private BTOpenProtocolAdapter opa=new BTOpenProtocolAdapter();

		public BTOpenEventHandler()
		{
		}

		public BTOpenMessage GetOpenMessage(string theFrame)
		{
			return opa.FromFrameToMsg(theFrame);
		}

		/// <summary>
		/// HandleEvent
		/// </summary>
		/// <param name="theMsg"></param>
		public void HandleEvent(BTOpenMessage theMsg, object targetMsg)
		{
            conv.ConvertToHighMsg(theMsg, targetMsg);
		}

		/// <summary>
		/// TryToParseString
		/// </summary>
		/// <param name="theFrame"></param>
		/// <returns></returns>
        public object DissectFrame(Dictionary<string, Type> typDic, String theFrame)
        {
            object r = null;
            BTOpenMessage lMessage = opa.FromFrameToMsg(theFrame);
            // The frame's MsgType must be a key in typDic, else null is returned;
            // the mapped type needs a public parameterless constructor,
            // otherwise null is returned.
            Type msgType;
            if (!typDic.TryGetValue(lMessage.MsgType, out msgType))
            {
                logger.Error("Ubale to convert frame to Object fo frame : " + theFrame);
                return null;
            }
            ConstructorInfo constructor = msgType.GetConstructor(Type.EmptyTypes);
            if (constructor != null)
            {
                // ConvertToHighMsg can still throw LibException here; only the missing-key and
                // missing-constructor cases return null.
                r = constructor.Invoke(null);
                conv.ConvertToHighMsg(lMessage, r);
            }
            else
            {
                logger.Error("Ubale to convert frame to Object fo frame : " + theFrame);
            }

            return r;

        }

        /// <summary>
        /// Splits theFrames on theSep, dropping empty pieces, and converts each piece that is not
        /// the ACK or NACK frame; for example "A#B##C" with '#' gives "A", "B" and "C". Frames for
        /// which DissectFrame returns null are left out, an exception from one frame ends the whole
        /// call, and an empty input gives an empty list.
        /// </summary>
        public List<object> DissectFrames(Dictionary<string, Type> typDic, String theFrames, char theSep)
        {
            List<object> rList = new List<object>(0);
            string[] frameArray = theFrames.Split(new Char[] { theSep }, StringSplitOptions.RemoveEmptyEntries);

            object rObject = null;
            foreach (string aFrame in frameArray)
            {
                if (!(aFrame.Equals(BTOpenConstFrame.ACK_FRM) || aFrame.Equals(BTOpenConstFrame.NACK_FRM)))
                {
                    rObject = DissectFrame(typDic, aFrame);
                    if (rObject != null)
                    {
                        rList.Add(rObject);
                    }
                }

            }
            return rList;
        }
	}
}
