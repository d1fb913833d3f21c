/*
 * Adds the four request type codes to the inherited event codes; GetLowMsg accepts only these
 * four.
 */
namespace CalraVia.BtCommLib.Domain.Util
{
	/// <summary>
	/// Summary description for BTOpenMsgTypes.
	/// </summary>
	public class BTOpenMsgType:BTOpenEventMsgType
	{
		public BTOpenMsgType()
		{	
		}
		public const string Request="Request";
		public const string RequestStatus="RequestStatus";
		public const string RequestDimension="RequestDimension";
        public const string RequestWriteDimension = "RequestWriteDimension"; 
	}
}
