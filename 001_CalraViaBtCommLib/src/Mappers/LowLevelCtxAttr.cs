/*
 * Gives mappers the Who, What, Where and Dimension of the BTOpenMessage being converted to a
 * high-level object.
 */
using CalraVia.BtCommLib.Domain;
using CalraVia.BtCommLib.Domain.LowLevel;
using CalraVia.BtCommLib.Exceptions;
using CalraVia.BtCommLib.Attributes;

namespace CalraVia.BtCommLib.Mappers
{
	/// <summary>
	/// Summary description for LowLevelCtxAttr.
	/// </summary>
	public class LowLevelCtxAttr:ICtxAttr
	{
		private BTOpenMessage _lowLevelOpenMsg;

		/// <summary>
		/// Property lowLevelOpenMsg
		/// </summary>
		public BTOpenMessage LowLevelOpenMsg
		{
			get	
			{
				return _lowLevelOpenMsg;
			}

			set	
			{
				_lowLevelOpenMsg = value;
			}
		}

		public LowLevelCtxAttr(BTOpenMessage lowLevelOpenMsg)
		{
			LowLevelOpenMsg=lowLevelOpenMsg;
		}

		#region ICtxAttr Members

		/// <summary>
		/// Reads the message properties at call time with no fallback, so an unset property gives
		/// null, unlike HighLevelCtxAttr's empty string; other BTAttributeName values raise
		/// LibException.
		/// </summary>
		public string GetCtxAttr(BTAttributeName field)
		{
			switch (field)
				{
					case BTAttributeName.Who:
						return(LowLevelOpenMsg.Who);
					case BTAttributeName.Where:
                        return (LowLevelOpenMsg.Where);
					case BTAttributeName.What:
						return(LowLevelOpenMsg.What);
                    case BTAttributeName.Dimension:
                        return (LowLevelOpenMsg.Dimension);
					default:
						throw new LibException("Field not Found"); 
				}
		}
		#endregion
	}
}
