/*
 * Turns an annotated request object into frame text: BTOpenConverter builds the BTOpenMessage and
 * BTOpenProtocolAdapter serialises it.
 */
using System;
using CalraVia.BtCommLib.Communication;
using CalraVia.BtCommLib.Domain;
using CalraVia.BtCommLib.Domain.Util;
using CalraVia.BtCommLib.Domain.LowLevel;

namespace CalraVia.BtCommLib.Handlers
{
	/// <summary>
	/// Summary description for BTOpenRequestHandler.
	/// </summary>
	public class BTOpenRequestHandler
	{
		private BTOpenConverter conv = new BTOpenConverter();
		private BTOpenProtocolAdapter opa=new BTOpenProtocolAdapter();

		public BTOpenRequestHandler()
		{
		}

		/// <summary>
		/// HandleRequest
		/// </summary>
		/// <param name="theMsg"></param>
		/// <returns></returns>
		public string HandleRequest(Object theMsg)
		{
			BTOpenMessage openMsg;
			openMsg=(BTOpenMessage)conv.ConvertToLowMsg(theMsg);
			return opa.FromMsgToFrame(openMsg);
		}
	}
}
