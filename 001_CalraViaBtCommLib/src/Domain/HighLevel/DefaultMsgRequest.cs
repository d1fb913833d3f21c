/*
 * Holds a Request message. BTOpenConverter.ConvertToLowMsg reads the MsgType code "Request" from
 * this class to set the outgoing type, then maps each non-null field by its role attribute. A null
 * field leaves the matching BTOpenMessage property null.
 */
using CalraVia.BtCommLib.Attributes;
using CalraVia.BtCommLib.Mappers;

namespace CalraVia.BtCommLib.Domain.HighLevel
{
	/// <summary>
	/// Summary description for DefaultMsgRequest.
	/// </summary>
    [MsgType("Request")]
    public class DefaultMsgRequest
    {
        [Who()]
        [Mapper(typeof(DefaultWhoMapper))]
        protected string _who;

        [What()]
        [Mapper(typeof(DefaultWhatMapper))]
        protected string _what;

        [Where()]
        [Mapper(typeof(DefaultWhereMapper))]
        protected string _where;

        [Raw()]
        protected string _openRawMsg;

        public string Who
        {
            get { return _who; }
            set { _who = value; }
        }
        public string What
        {
            get { return _what; }
            set { _what = value; }
        }
        public string Where
        {
            get { return _where; }
            set { _where = value; }
        }
        public string OpenRawMsg
        {
            get { return _openRawMsg; }
            set { _openRawMsg = value; }
        }
	}
}
