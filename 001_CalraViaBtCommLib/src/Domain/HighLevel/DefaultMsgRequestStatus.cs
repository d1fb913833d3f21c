/*
 * Holds a RequestStatus message, which carries only Who, Where and the raw text; HighLevelCtxAttr
 * built from it reports What and Dimension as empty strings.
 */
using CalraVia.BtCommLib.Attributes;
using CalraVia.BtCommLib.Mappers;

namespace CalraVia.BtCommLib.Domain.HighLevel
{
	/// <summary>
	/// Summary description for DefaultMsgRequestStatus.
	/// </summary>
    [MsgType("RequestStatus")]
    public class DefaultMsgRequestStatus
    {
		#region Fields
        [Who()]
        [Mapper(typeof(DefaultWhoMapper))]
        protected string _who;

        [Where()]
        [Mapper(typeof(DefaultWhereMapper))]
        protected string _where;

        [Raw()]
        protected string _openRawMsg;
		#endregion
        #region Properties
		public string Who
		{
			get	{ return _who; }
			set	{_who=value;}
		}
		public string Where
		{
			get	{ return _where; }
			set	{_where=value;}
		}
		public string OpenRawMsg
		{
			get	{ return _openRawMsg; }
			set	{_openRawMsg=value;}
		}
		#endregion
	}
}
