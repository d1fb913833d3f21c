/*
 * HandleError casts its argument to BTOpenMessage, so any other object type raises
 * InvalidCastException.
 */
using CalraVia.BtCommLib.Communication;
using CalraVia.BtCommLib.Domain.Util;
using CalraVia.BtCommLib.Domain.LowLevel;

namespace CalraVia.BtCommLib.Handlers
{
	/// <summary>
	/// Summary description for BTOpenErrHandler.
	/// </summary>
	public class BTOpenErrHandler
	{
		public BTOpenErrHandler()
		{
			
		}

		public void HandleError(object theMsg)
        {
            BTOpenMessage lowMsg = (BTOpenMessage)theMsg;
		}
	}
}
