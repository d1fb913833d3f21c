namespace CalraVia.BtCommLib.Domain.Util
{
	/// <summary>
	/// Summary description for BTOpenMsgTypes.
	/// </summary>
	public class BTOpenEventMsgType
	{
		public BTOpenEventMsgType()
		{	
		}
		/// <summary>
		/// Event codes; they must match the MsgType strings the adapter reads from frames to look
		/// up types.
		/// </summary>
		public const string EventStatus="EventStatus";
		public const string EventStatusDimension="EventStatusDimension";
	}
}
